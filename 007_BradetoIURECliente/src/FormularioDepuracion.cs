using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Bradeto.IURE.Entidades;
using Bradeto.IURE.Depuracion.Controles;
using Bradeto.IURE.Depuracion.Formularios.Cache;
using Bradeto.IURE.Utiles;
using Bradeto.IURE.Dominios;
using Galvelor.GARRATRA.Controles;
using BradeTo.D2.Utiles;

namespace Bradeto.IURE.Cliente
{
    /// <summary>
    /// Clase de apoyo para realizar la depuración de un formulario.
    /// </summary>
    public class FormularioDepuracion
    {
        /// <summary>
        /// Formulario que se está depurando.
        /// </summary>
        private Formulario _formulario;

        /// <summary>
        /// Control para realizar la depuración.
        /// </summary>
        private usrDepuracion mControlDepuracion = null;

        /// <summary>
        /// Indicará si el formulario se puede modificar o no.
        /// </summary>
        private bool _modificable;

        /// <summary>
        /// Formulario que se está depurando.
        /// </summary>
        public Formulario Formulario
        {
            get { return _formulario; }
        }
        /// <summary>
        /// Control para realizar la depuración.
        /// </summary>
        public usrDepuracion ControlDepuracion
        {
            get { return mControlDepuracion; }
        }
        /// <summary>
        /// Indicará si el formulario se puede modificar o no.
        /// </summary>
        public bool Modificable
        {
            get { return _modificable; }
        }

        /// <summary>
        /// Información de envío para los formularios GARRATRA1-GARRATRA2.
        /// </summary>
        public InfEnvio InfoEnvio;
        /// <summary>
        /// Listado de errores.
        /// </summary>
        public List<Error> ListaErrores;
        /// <summary>
        /// Listado de warnings.
        /// </summary>
        public List<Warning> ListaWarnings;

        /// <summary>
        /// Construye un formulario no inicializado.
        /// </summary>
        /// <param name="f">El formulario a depurar.</param>
        /// <param name="modificable">Indicador de si el formulario se puede modificar o no.</param>
        public FormularioDepuracion(Formulario f, bool modificable)
        {
            _formulario = f;
            _modificable = modificable;
            ListaErrores = new List<Error>();
            ListaWarnings = new List<Warning>();
        }

        /// <summary>
        /// Inicializa para el batch el formulario a depurar.
        /// </summary>
        public void PrepararDepuracion(usrDepuracion usrDep, bool modificable)
        {
            mControlDepuracion = usrDep;

            mControlDepuracion.MostrarDepuracion = false;

            // The shared singleton instances are pointed at this form's managers before the
            // control is initialised, so that tests and display run against this form rather than
            // one prepared earlier.
            Bradeto.IURE.Depuracion.Formularios.GestorDepuracion.singletonGestorDepuracion.Instancia = _formulario.GestorDepuracion;
            Bradeto.IURE.Depuracion.Formularios.GestorVisualizacion.singletonGestorVisualizacion.Instancia = _formulario.GestorVisualizacion;

            SuscribirClavesAlEntrar();
            SuscribirClavesAlCambiadoInicio();
            // Registered before InicializarDepuracion, like the other subscriptions above, so
            // changes made while the control loads are handled too.
            ControlDepuracion.SuscribirValorClavesModificadasAntesValidar(TratamientoModicarClave);

            string VersionResult = "";
            // EjecutarTest is passed as the callback the control runs its tests through, so each
            // run of the control's tests also recalculates the derived keys first.
            mControlDepuracion.InicializarDepuracion(_formulario.IdInstCuest, modificable
                                                    , new clsConfiguracionCdRom(), EjecutarTest, ref VersionResult);
            _formulario.Version = VersionResult;
            
        }


        private void SuscribirClavesAlCambiadoInicio()
        {  
            List<string> ClavesModificadasAlCambiadoInicio = new List<string>();
            ClavesModificadasAlCambiadoInicio.Add("C8080829");
            ClavesModificadasAlCambiadoInicio.Add("C8080828");
            
          
            ControlDepuracion.SuscribirValorClavesModificadasAlCambiadoInicio(ClavesModificadasAlCambiadoInicio, TratarCamposSuscritosAlCambiadoInicio);
        }


        private void TratarCamposSuscritosAlCambiadoInicio(string campo, string valorNuevo, ref bool cancel)
        {
            if (campo == "C8080829" || campo == "C8080828")
            {
                if (valorNuevo == "2")
                {
                    string titulares = ClaveLetras.DameValorTR(_formulario.DameFormulValor, true, false);
                    if (titulares == "1")
                    {
                        
                        // Only reached when either linked key changes to "2" and the
                        // beneficial-owner indicator reads "1". Answering No sets cancel so the
                        // control can reject the change and leave the owner data untouched.
                        if (MessageBox.Show("Se eliminará la información de la declaración de Titulares Reales. " +
                                "¿Desea continuar?", "Titular Real", MessageBoxButtons.YesNo) == DialogResult.Yes)
                        {
                            // The beneficial-owner data is deleted before the change is allowed,
                            // so accepting the dialog cannot be undone here.
                            _formulario.BorraTR();
                            cancel = false;
                        }
                        else
                        {
                            cancel = true;
                            return;
                        }

                    }
                }
            }
        }

      

      

        private void SuscribirClavesAlEntrar()
        {
        }

       /// <summary>
        /// Realiza la depuración de los datos.
        /// </summary>
        public void EjecutarTest()
        {
            EjecutarTest(true);
        }


        /// <summary>
        /// Realiza la depuración de los datos.
        /// </summary>
        public void EjecutarTest(bool MostrarDepuracion)
        {
            // Document-dependent keys are recalculated first, then the other derived keys, so the
            // tests run against current values rather than what was last typed in.
            _formulario.CalculaClavesDependientesDocumentos();
            CalculaClavesAutocalculadas();
            mControlDepuracion.EjecutarTest();

            // Passing false runs the tests without turning the display on; the display is never
            // turned off here.
            if (MostrarDepuracion)                
                mControlDepuracion.MostrarDepuracion = true;
        }

        /// <summary>
        /// Indica si hay claves que incumplen los tests obligatorios.
        /// </summary>
        /// <returns></returns>
        public bool CumpleObligatorias()
        {
            return mControlDepuracion.CumpleObligatorias();
        }

        /// <summary>
        /// Devuelve la lista de claves que incumplen los tests obligatorios.
        /// </summary>
        /// <returns></returns>
        public List<string> ObligatoriasIncumplidas()
        {
            return mControlDepuracion.ObligatoriasIncumplidas();
        }

        /// <summary>
        /// Devuelve la lista de claves que incumplen los tests recomendados.
        /// </summary>
        /// <returns></returns>
        public List<string> RecomendadasIncumplidas()
        {
            return mControlDepuracion.RecomendadasIncumplidas();
        }

        /// <summary>
        /// Indica si el formulario (modificable) ha sufrido cambios en el IU o en
        /// los pendientes a borrar/insertar desde la última llamada a Guardar o 
        /// CargarDatosIURE.
        /// </summary>
        /// <returns>-</returns>
        public bool HayCambios()
        {
            // The value in the field being edited is committed first so that an unconfirmed edit
            // counts as a change.
            ControlDepuracion.GuardaValorCampoActivo();
            return ControlDepuracion.Modificado || _formulario.HayCambiosDocs() || _formulario.Modificado;
        }

        /// <summary>
        /// Guarda en Registro los datos actualizados en el UI.
        /// </summary>
        public void Guardar()
        {
            // The control is only assigned in PrepararDepuracion; the null check lets saving work
            // on a form that was never prepared.
            if (ControlDepuracion != null)
                ControlDepuracion.GuardaValorCampoActivo();
            _formulario.Guardar();
        }

        /// <summary>
        /// Guarda en Registro los datos actualizados en el UI.
        /// </summary>
        public void GuardarSoloClaves()
        {
            if (ControlDepuracion != null)
                ControlDepuracion.GuardaValorCampoActivo();
            _formulario.GuardarSoloClaves();
        }

        /// <summary>
        /// Realiza la impresión.
        /// </summary>
        /// <param name="TipoImpresion"></param>
        /// <param name="marcaAgua"></param>
        public void Imprimir(usrDepuracion.TipoDeImpresion TipoImpresion, bool marcaAgua)
        {
            // Printing is skipped when the active field's value cannot be stored, so the printout
            // does not differ from what is on screen.
            if (ControlDepuracion.GuardaValorCampoActivo(true))
                mControlDepuracion.Imprimir(TipoImpresion, marcaAgua);
        }


        #region TrasUsrDepValidarDatosCalcular

        private void TratamientoModicarClave(string campo, string valor)
        {
            switch (campo)
            {
                default:
                    CalculaClavesAutocalculadas();

                    // C8080828 follows C8080829: "1" copies to "1", and any other value, including
                    // empty, clears it. Derived keys are recalculated before this, so they are
                    // computed from the old C8080828 value.
                    if (campo == "C8080829")
                    {
                        if (valor == "1")
                            _formulario.ModificaClave("C8080828", "1");
                        else
                        {
                            _formulario.ModificaClave("C8080828", "");
                        }
                    }
                    break;
            }
        }

        /// <summary>
        /// Realiza los cálculos de las claves autocalculadas.
        /// El resto, las claves autocalculadas por otros procedimientos ajenos al indicado anteriormente.
        /// </summary>
        public void CalculaClavesAutocalculadas()
        {

            _formulario.CalculaNifMasFechaCierre();
            _formulario.CalculaCamposFecha();
            _formulario.CalculaFechaCierreInstancia();
            _formulario.CalculaClaveCodigoPostalInstancia();
            _formulario.CalculaClavesTR();
            _formulario.GeneraCodigo2D();
            _formulario.CalculaClaveDeLetras();
            _formulario.CalculaClaveVersion();
        }

        /// <summary>
        /// Realiza una batería de test y carga en las listas de error y warning las claves que fallan.
        /// </summary>
        /// <param name="EsBatch">Indica si es en modo batch (false) o no.</param>
        /// <returns>Devuelve true si hay errores.</returns>
        public bool Validar(bool EsBatch)
        {
            // Both lists are emptied on every call, so they always hold the result of the latest
            // validation only.
            ListaErrores.Clear();
            ListaWarnings.Clear();

            EjecutarTest();

            List<string> incumplidasObligatorias = ObligatoriasIncumplidas();
            List<string> incumplidasRecomendadas = RecomendadasIncumplidas();

            // In batch mode each failing key becomes its own entry (206 for mandatory, 101 for
            // recommended). Interactive mode adds at most one summary entry per list, giving only
            // the count.
            if (EsBatch)
            {
                foreach (string ClaveFallo in incumplidasObligatorias)
                {
                    ListaErrores.Add(new Error((int)Errores.enumErrores.ReglasObligatorias, ClaveFallo));
                }
                foreach (string ClaveFallo in incumplidasRecomendadas)
                {
                    ListaWarnings.Add(new Warning((int)Errores.enumErrores.ReglasRecomendadas, ClaveFallo));
                }
            }
            else
            {
                if (incumplidasObligatorias.Count > 0)
                {
                    ListaErrores.Add(new Error((int)Errores.enumErrores.ReglasObligatorias, "El formulario incumple " + incumplidasObligatorias.Count + " validaciones obligatorias."));
                }
                if (incumplidasRecomendadas.Count > 0)
                {
                    ListaWarnings.Add(new Warning((int)Errores.enumErrores.ReglasRecomendadas, "El formulario incumple " + incumplidasRecomendadas.Count + " validaciones recomendadas."));
                }
            }

            // 10 * 0x100000 is 10 MiB, 10,485,760 bytes; a total of exactly that size still
            // passes, only a larger one adds error 207.
            if (Formulario.ObtenerTamañoTotal() > (10 * 0x100000))
            {
                ListaErrores.Add(new Error(207, "El tamaño conjunto de los ficheros adjuntos supera los 10 Megabytes."));
            }

            // Each file in both attachment folders is checked on its own, and every invalid file
            // adds its own error 203 with the reason returned by the check.
            foreach (string Doc in System.IO.Directory.GetFiles(Formulario.RutaDocumentos()))
            {
                string Error = "";
                if (!ValidacionFicheros.ArchivoValido(Doc, ref Error))
                    ListaErrores.Add(new Error(203, Error));
            }
            foreach (string Doc in System.IO.Directory.GetFiles(Formulario.RutaOtrosDocumentos()))
            {
                string Error = "";
                if (!ValidacionFicheros.ArchivoValido(Doc, ref Error))
                    ListaErrores.Add(new Error(203, Error));
            }

            foreach (string Doc in System.IO.Directory.GetFiles(Formulario.RutaDocumentos()))
            {
            }

            // More than 89 files in the uncategorised folder is an error; exactly 89 is allowed.
            if (System.IO.Directory.GetFiles(Formulario.RutaOtrosDocumentos()).Length > 89)
            {
                ListaErrores.Add(new Error(205, "Se ha superado el límite de otros documentos. No puede haber más de 89 documentos sin categoria."));
            }
            // Warnings do not affect the result; only errors make this return true.
            return (ListaErrores.Count > 0);
        }

        /// <summary>
        /// Indica si la fecha del la clave C8234002, si no esta vacía, es superior a la actual.
        /// </summary>
        /// <returns></returns>
        public bool FechaCambioDatosTRSuperiorActual()
        {
            try
            {
                string fechClave = _formulario.DameClave("C8234002");
                //Si no tiene la fecha informada, es que no ha habido cambios en los datos.
                if (fechClave == string.Empty)
                {
                    return false;
                }
                else
                {
                    if (fechClave.Length == 10)
                    {
                        // The key is read as dd?mm?yyyy: characters 0-1 give the day, 3-4 the
                        // month and 6-9 the year, so "31/12/2030" becomes 31 December 2030 at
                        // midnight. Any separator character is accepted because positions 2 and 5
                        // are never checked.
                        DateTime fechClaveDateTime = new DateTime(
                                                                    int.Parse(fechClave.Substring(6,4)),
                                                                    int.Parse (fechClave.Substring(3,2)),
                                                                    int.Parse(fechClave.Substring(0,2)),0,0,0);
                        // The parsed date carries no time, so a date equal to today is earlier
                        // than DateTime.Now and returns false; only tomorrow or later returns
                        // true.
                        if (fechClaveDateTime > DateTime.Now)
                        {
                            return true;
                        }
                        else
                        {
                            return false;
                        }
                    }
                    else
                    {
                        return false;
                    }
                }
            }
            catch
            {
                // A non-numeric part or an impossible date such as day 31 of month 2 throws while
                // parsing; every such failure is reported as "not later than today" rather than
                // propagated.
                return false;
            }
        }
        
        /// <summary>
        /// Comprueba que la sociedad depositaria es también su propia interviniente titular real
        /// En ese caso devuelve true.
        /// </summary>
        /// <param name="claveEncontrada"></param>
        /// <returns></returns>
        public bool SociedadDepositaIntervinienteSiMisma(ref string claveEncontrada)
        {
            // Comparison ignores surrounding spaces and case: " abc " matches "ABC".
            string clave = _formulario.DameClave("C1010").Trim().ToUpper();

            List<string> clavesTR = new List<string>();
            foreach (string doc in BradeTo.D2.Comunes.DataSets.CodigoClave.DameCodigosClaveTablasIIITR())
            {
                string claveDoc = _formulario.DameClave(doc).Trim().ToUpper();
                // Empty owner keys are skipped, so an empty C1010 never matches an empty owner
                // entry.
                if (claveDoc != string.Empty)
                {
                    if (claveDoc == clave)
                    {
                        // The first matching key in list order is reported; later matches are not
                        // examined.
                        claveEncontrada = doc;
                        return true;
                    }
                }
            }
            
            return false;
        }

        #endregion

    }
}
