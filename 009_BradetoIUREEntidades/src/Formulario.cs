/*
 * Models one form instance kept as a folder on disk: FORMULARIO.XML holds its values, ENVIO.XML
 * its sending data, "Documentos" and "Otros Documentos" its attachments, each with a "TMP" working
 * copy, and "Presentacion" the filing output. Header data (CIF, type, subtype, years) lives in an
 * InfoCuest, while the form's key values live in a FormulsGlob that the debugging and display
 * managers share with this object. A form is opened from its folder with Cargar or imported with
 * CargarZIP, then edited through DameClave/ModificaClave and the TMP folders. Guardar writes the
 * keys first and then mirrors the TMP folders onto the final ones. Load failures are mostly
 * reported through Error and ListaWarnings with a false return, not by throwing.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;
using Galvelor.AlviLia;
using BradeTo.D2.Depuracion.Interfaz;
using Bradeto.IURE.Comunes.DataSets;
using Bradeto.IURE.Depuracion.Formularios.Cache;
using Bradeto.IURE.Depuracion.Formularios.GestorDepuracion;
using Bradeto.IURE.Depuracion.Formularios.GestorVisualizacion;
using Bradeto.IURE.Dominios;
using Bradeto.IURE.Utiles;

namespace Bradeto.IURE.Entidades
{
    public class Formulario
    {
        //ATRIBUTOS DE INSTANCIA

        public string NombreFichero = "FORMULARIO.XML"; //nombre del fichero que contiene los valores actuales del formulario
        /// <summary>
        /// Read by Cargar when it exists; it sits directly under RutaDirectorio, not under the
        /// "Envio" subfolder.
        /// </summary>
        public string NombreFicheroEnvio = "ENVIO.XML"; //nombre del fichero que contiene los datos de envio de la instancia (correo, telf...)
        public string NombreFicheroPresentacion = "Presentado.txt"; //nombre del fichero que se genera con los datos de la presentacion
        public string NombreFicheroHuella = "Huella.txt"; //nombre del fichero que contiene los datos de la Huella de la presentacion
        /// <summary>
        /// These names are combined with RutaDirectorioPresentacion by the Ruta* properties below,
        /// so they only take effect once RutaDirectorio is set.
        /// </summary>
        public string NombreFicheroPrevio = "FORMULARIO.XML.previo"; //nombre del fichero con los valores del formulario en el momento de la presentacion
        public string NombreFicheroGrafoTR = "GrafoTR.pdf";

        /// <summary>
        /// Holds the header fields; Nombre, CIF, Tipo and the other pass-through properties read
        /// and write it, so it must exist before any of them is used, which Inicializar ensures in
        /// both constructors.
        /// </summary>
        private InfoCuest mInfoCuest;
        /// <summary>
        /// Holds every key value of the form; the same instance is handed to GestorDepuracion and
        /// GestorVisualizacion in Inicializar, so changes made through ModificaClave are seen by
        /// both.
        /// </summary>
        private FormulsGlob mFormulsGlob;
        /// <summary>
        /// This class only ever clears the flag, in Inicializar and after GuardarSoloClaves writes
        /// the file.
        /// </summary>
        public bool Modificado; //hay cambios sin guardar?

        //PROPIEDADES
        private GestorDepuracion mGestorDepuracion;
        private GestorVisualizacion mGestorVisualizacion;

        public InfoCuest IdInstCuest
        {
            get { return mInfoCuest; }
        }

        public FormulsGlob FormulsGlobal
        {
            get { return mFormulsGlob; }
        }

        public GestorDepuracion GestorDepuracion
        {
            get { return mGestorDepuracion; }
        }

        public GestorVisualizacion GestorVisualizacion
        {
            get { return mGestorVisualizacion; }
        }

        public InfEnvio InfoEnvio;

        public string Nombre
        {
            get { return mInfoCuest.COD_ID_EMPRESA; }
            set { mInfoCuest.COD_ID_EMPRESA = value; }
        }

        public string CIF
        {
            get { return mInfoCuest.CIF; }
            set { mInfoCuest.CIF = value; }
        }

        public string RazonSocial
        {
            get { return mInfoCuest.RAZON_SOCIAL; }
            set { mInfoCuest.RAZON_SOCIAL = value; }
        }

        public string Descripcion
        {
            get { return mInfoCuest.DESCRIPCION; }
            set { mInfoCuest.DESCRIPCION = value; }
        }

        public TipoFormulario.enumTipoFormulario Tipo
        {
            // Turns the stored type code into the enum through TipoFormulario.Codigos; the setter
            // stores the name at the enum's index, so round-tripping relies on Codigos and Nombres
            // agreeing.
            get { return (TipoFormulario.enumTipoFormulario)TipoFormulario.Codigos[mInfoCuest.COD_TIPO_CUESTIONARIO]; }
            set { mInfoCuest.COD_TIPO_CUESTIONARIO = TipoFormulario.Nombres[(int)value]; }
        }

        public SubtipoFormulario.enumSubtipoFormulario Subtipo
        {
            // Same scheme as Tipo, using the SubtipoFormulario tables.
            get { return (SubtipoFormulario.enumSubtipoFormulario)SubtipoFormulario.Codigos[mInfoCuest.COD_SUBTIPO_CUESTIONARIO]; }
            set { mInfoCuest.COD_SUBTIPO_CUESTIONARIO = SubtipoFormulario.Nombres[(int)value]; }
        }

        public int PlanContable
        {
            get { return mInfoCuest.COD_PLAN_CONTABLE; }
            set { mInfoCuest.COD_PLAN_CONTABLE = value; }
        }

        public int Ejercicio
        {
            get { return mInfoCuest.COD_EJERCICIO_DEPOSITO; }
            set { mInfoCuest.COD_EJERCICIO_DEPOSITO = value; }
        }

        public int EjercicioMetadatos
        {
            get { return mInfoCuest.COD_EJERCICIO_METADATOS; }
            set { mInfoCuest.COD_EJERCICIO_METADATOS = value; }
        }

        public string Version { get; set; }

        /// <summary>
        /// Root folder of this form; every Ruta* property combines from it, and Path.Combine throws
        /// if it is still null.
        /// </summary>
        public string RutaDirectorio { get; set; }

        public string RutaDirectorioEnvio
        {
            get { return Path.Combine(RutaDirectorio, "Envio"); }
        }

        public string RutaDirectorioPresentacion
        {
            get { return Path.Combine(RutaDirectorio, "Presentacion"); }
        }

        public string RutaFicheroPresentacion
        {
            get { return Path.Combine(RutaDirectorioPresentacion, NombreFicheroPresentacion); }
        }

        public string RutaFicheroHuella
        {
            get { return Path.Combine(RutaDirectorioPresentacion, NombreFicheroHuella); }
        }

        public string RutaFicheroPrevio
        {
            get { return Path.Combine(RutaDirectorioPresentacion, NombreFicheroPrevio); }
        }

        public string RutaFichero
        {
            get { return Path.Combine(RutaDirectorio, NombreFichero); }
        }


        public string RutaFicheroInfoEnvio
        {
            get { return Path.Combine(RutaDirectorio, NombreFicheroEnvio); }
        }

        public string NombreFicheroZip
        {
            get
            {
                // Example: a key C8081001 value of "123" pads to "00123"; with CIF "B1234" and
                // Ejercicio 2020 the name becomes "00123B12342020" plus the type's name from
                // TipoFormulario.Nombres and ".zip".
                string sDelegacion = DameClave("C8081001").PadLeft(5, '0');
                return sDelegacion + CIF + Ejercicio.ToString() + TipoFormulario.Nombres[(int)Tipo] + ".zip";
            }
        }

        public string NombreFicheroHuellaCertificadoPDFPrevio
        {
            // Derived from NombreFicheroZip, so these names change whenever the delegation key,
            // CIF, year or type changes; for "X.zip" this gives "X.HuellaCertificado.pdf.previo".
            get { return NombreFicheroZip.Replace(".zip", ".HuellaCertificado.pdf.previo"); }
        }

        public string NombreFicheroInstanciaHuellaPDFPrevio
        {
            get { return NombreFicheroZip.Replace(".zip", ".InstanciaHuella.pdf.previo"); }
        }

        public string NombreFicheroHuellaPDF
        {
            get { return NombreFicheroZip.Replace(".zip", ".Huella.pdf"); }
        }

        public Error Error
        {
            get { return mError; }
        }

        public List<Warning> ListaWarnings
        {
            get { return mListaWarnings; }
        }

        public List<ClaveNoImportadaEnFV> ListaClavesNoCargadas
        {
            get { return mlistaClavesNoCargadas; }
        }

        private Error mError;
        private List<Warning> mListaWarnings;

        /// <summary>
        /// Lista de claves que contiene el fichero .zip que no se pueden cargar en el formulario
        /// </summary>
        private List<ClaveNoImportadaEnFV> mlistaClavesNoCargadas;

        /// <summary>
        /// Creates the folder on first use and grants user permissions on it, so callers can
        /// enumerate it without checking; the three methods below follow the same pattern for their
        /// own folders.
        /// </summary>
        public string RutaDocumentosTMP()
        {
            string rutaDocumentos = Path.Combine(RutaDirectorio, "Documentos TMP");
            if (!Directory.Exists(rutaDocumentos))
            {
                Directory.CreateDirectory(rutaDocumentos);
                Ficheros.DarPermisosUsuariosDir(rutaDocumentos);
            }
            return rutaDocumentos;
        }

        public string RutaOtrosDocumentosTMP()
        {
            string rutaDocumentos = Path.Combine(RutaDirectorio, "Otros Documentos TMP");
            if (!Directory.Exists(rutaDocumentos))
            {
                Directory.CreateDirectory(rutaDocumentos);
                Ficheros.DarPermisosUsuariosDir(rutaDocumentos);
            }
            return rutaDocumentos;
        }

        public string RutaDocumentos()
        {
            string rutaDocumentos = Path.Combine(RutaDirectorio, "Documentos");
            if (!Directory.Exists(rutaDocumentos))
            {
                Directory.CreateDirectory(rutaDocumentos);
                Ficheros.DarPermisosUsuariosDir(rutaDocumentos);
            }
            return rutaDocumentos;
        }

        public string RutaOtrosDocumentos()
        {
            string rutaDocumentos = Path.Combine(RutaDirectorio, "Otros Documentos");
            if (!Directory.Exists(rutaDocumentos))
            {
                Directory.CreateDirectory(rutaDocumentos);
                Ficheros.DarPermisosUsuariosDir(rutaDocumentos);
            }
            return rutaDocumentos;
        }


        /// <summary>
        /// Síntesis del estado del formulario
        /// </summary>
        public FormulValor DameFormulValor
        {
            // Built on each read from the shared FormulsGlob for the current InfoCuest.
            get { return mFormulsGlob.DameFormulValor(IdInstCuest); }
        }

        /// <summary>
        /// Guarda en el objeto Formulario los datos conocidos de un dataset de formulario
        /// </summary>
        public FormulValor CargarFormulValor(bool Vacio, ref List<ClaveNoImportadaEnFV> ClavesNoCargadas)
        {
            // With Vacio set, an empty XmlDocument is passed on, so the questionnaire is loaded
            // with no saved values; otherwise the saved file must exist or this throws.
            XmlDocument formularioXML = new XmlDocument();
            if (!Vacio)
            {
                if (File.Exists(RutaFichero))
                {
                    formularioXML.Load(RutaFichero);
                }
                else
                {
                    throw new Exception("El fichero " + RutaFichero + " no existe.");
                }
            }
            // The out list replaces whatever the caller's reference held; CargarZIP passes
            // mlistaClavesNoCargadas here so ListaClavesNoCargadas ends up with this result.
            ClavesNoCargadas = mFormulsGlob.CargaCuestionario(IdInstCuest, formularioXML);
            FormulValor formulValor = mFormulsGlob.DameFormulValor(IdInstCuest);

            // The year fields are always overwritten from the header, whatever the XML held; with
            // COD_EJERCICIO_DEPOSITO 2023 they become "2023", "2022" and "2021".
            formulValor.GetCamp("EJER").ValStr = Convert.ToString(IdInstCuest.COD_EJERCICIO_DEPOSITO);
            formulValor.GetCamp("D_EJERANT").ValStr = Convert.ToString(IdInstCuest.COD_EJERCICIO_DEPOSITO - 1);
            formulValor.GetCamp("D_EJERANT2").ValStr = Convert.ToString(IdInstCuest.COD_EJERCICIO_DEPOSITO - 2);
            return formulValor;
        }

        /// <summary>
        /// Copies keys C1010 and C1020 back into the header; GuardarSoloClaves calls it before
        /// writing so the header matches the key values.
        /// </summary>
        public void EstructurarClaves()
        {
            CIF = DameClave("C1010");
            RazonSocial = DameClave("C1020");
        }

        public Formulario()
        {
            Inicializar();
        }

        /// <summary>
        /// Sets the folder to directorio/nombre but creates nothing on disk; Inicializar must run
        /// first because the property setters below write into mInfoCuest.
        /// </summary>
        public Formulario(string directorio, string nombre, TipoFormulario.enumTipoFormulario tipo, SubtipoFormulario.enumSubtipoFormulario subtipo)
        {
            Inicializar();

            RutaDirectorio = Path.Combine(directorio, nombre);
            Nombre = nombre;
            Tipo = tipo;
            Subtipo = subtipo;
        }

        private void Inicializar()
        {
            // Order matters: mFormulsGlob must exist before both managers are built, since each
            // one receives it.
            mInfoCuest = new InfoCuest();
            // Default plan value applied to every new instance; CargarXML does not change it.
            PlanContable = 2007;
            Modificado = false;
            mFormulsGlob = new FormulsGlob();
            mGestorDepuracion = new GestorDepuracion(mFormulsGlob);
            mGestorVisualizacion = new GestorVisualizacion(mFormulsGlob);
            Version = "";
            mListaWarnings = new List<Warning>();
            mlistaClavesNoCargadas = new List<ClaveNoImportadaEnFV>();
        }

        /// <summary>
        /// Returns false with error 99 when the path is missing; parsing happens before the other
        /// overload's try block, so a parse exception here reaches the caller.
        /// </summary>
        public bool CargarXML(string rutaFicheroXML, bool conClaves, bool EsBatch = false)
        {
            if (!File.Exists(rutaFicheroXML))
            {
                mError = new Error(99, "El fichero '" + rutaFicheroXML + "' no existe.");
                return false;
            }

            XmlDocument formularioXML = new XmlDocument();
            formularioXML.Load(rutaFicheroXML);

            return CargarXML(formularioXML, conClaves, EsBatch);
        }

        /// <summary>
        /// Only fills header fields from the XML; the key values are loaded separately by
        /// CargarFormulValor. Any exception, including an unknown type code in the lookup tables,
        /// becomes XMLFormatoIncorrecto with a false return.
        /// </summary>
        public bool CargarXML(XmlDocument xmlDoc, bool conClaves, bool EsBatch = false)
        {
            try
            {
                Persistencia.InfoFormulario datosInfo = Persistencia.ConsultarXML(xmlDoc, conClaves);
                CIF = datosInfo.CIF;
                Tipo = (TipoFormulario.enumTipoFormulario)TipoFormulario.Codigos[datosInfo.TipoCuestionario];
                if (EsBatch) //se establecen a valores por defecto si es procesamient batch, ya que esos datos no vienen en el fichero xml
                {
                    // In batch mode the subtype is looked up with the type code, the year is the
                    // current calendar year and the metadata year comes from Metadatos for the
                    // process's current directory.
                    Subtipo = (SubtipoFormulario.enumSubtipoFormulario)SubtipoFormulario.Codigos[datosInfo.TipoCuestionario];
                    Ejercicio = System.DateTime.Now.Year;
                    EjercicioMetadatos = Metadatos.DameUltimoEjercicioMetadatos(Directory.GetCurrentDirectory(), Tipo);
                }
                else
                {
                    Descripcion = datosInfo.Descripcion;
                    Subtipo = (SubtipoFormulario.enumSubtipoFormulario)SubtipoFormulario.Codigos[datosInfo.SubtipoCuestionario];
                    Ejercicio = datosInfo.Ejercicio;
                    EjercicioMetadatos = datosInfo.EjercicioMetadatos;
                    Version = datosInfo.Version;
                }
                return true;
            }
            catch (Exception)
            {
                mError = new Error((int)Errores.enumErrores.XMLFormatoIncorrecto, Errores.Descripciones[(int)Errores.enumErrores.XMLFormatoIncorrecto]);
                return false;
            }
        }

        /// <summary>
        /// Realiza la carga del objeto Formulario a partir de la ruta de su directorio
        /// </summary>
        /// <param name="dirFormulario">ruta del directorio de los documentos del formulario</param>
        /// <returns></returns>
        public bool Cargar(string dirFormulario)
        {
            // One trailing backslash is removed so Path.GetFileName returns the folder name:
            // "C:\F\Emp1\" becomes "C:\F\Emp1" and Nombre becomes "Emp1".
            if (dirFormulario.EndsWith("\\"))
            {
                dirFormulario = dirFormulario.Substring(0, dirFormulario.Length - 1);
            }
            RutaDirectorio = dirFormulario;
            Nombre = Path.GetFileName(dirFormulario);
            //se realiza la carga del xml del formulario con sus datos existentes
            if (!CargarXML(RutaFichero, true, false))
            {
                return false;
            }

            //Si existe el fichero de envío se carga
            if (File.Exists(RutaFicheroInfoEnvio))
            {
                // A send file that cannot be read leaves InfoEnvio null; when the file is absent
                // InfoEnvio keeps whatever value it already had.
                try
                {
                    InfoEnvio = InfEnvio.DesSerializar(RutaFicheroInfoEnvio);
                }
                catch (Exception)
                {
                    InfoEnvio = null;
                }
            }
            return true;
        }


        /// <summary>
        /// Realiza la carga del objeto Formulario a partir de un fichero .zip que contiene los documentos del formulario.
        /// </summary>
        /// <param name="rutaFicheroZip">ruta del fichero .zip</param>
        /// <param name="rutaDirectorioTrabajo">directorio en que se realizará la extracción de los documentos que contiene el fichero zip</param>
        /// <returns></returns>
        public bool CargarZIP(string rutaFicheroZip, string nombre, string descripcion, string rutaDirectorioTrabajo, bool EsBatch)
        {
            try
            {
                if (!File.Exists(rutaFicheroZip))
                {
                    mError = new Error(99, "El fichero '" + rutaFicheroZip + "' no existe.");
                    return false;
                }

                FileStream fs = new FileStream(rutaFicheroZip, FileMode.Open, FileAccess.Read);
                // The whole archive is read into a dictionary of entry name to bytes, which is
                // reused later by CargarDocumentosZip.
                Dictionary<string, byte[]> ficheros = Comprimir.DescomprimirEnMemoria(fs);
                fs.Close();

                XmlDocument formularioXML = new XmlDocument();
                bool eEncontrado = false;
                foreach (string clave in ficheros.Keys)
                {
                    // The entry name is uppercased and compared to NombreFichero, so the match
                    // relies on NombreFichero being in upper case; only the first matching entry
                    // is read.
                    if (clave.ToUpper() == NombreFichero)
                    {
                        MemoryStream ms = new MemoryStream(ficheros[clave]);
                        try
                        {
                            formularioXML.Load(ms);
                            ms.Close();
                        }
                        catch (Exception)
                        {
                            ms.Close();
                            mError = new Error((int)Errores.enumErrores.XMLFormatoIncorrecto, Errores.Descripciones[(int)Errores.enumErrores.XMLFormatoIncorrecto]);
                            return false;
                        }
                        eEncontrado = true;
                        break;
                    }
                }

                if (!eEncontrado)
                {
                    mError = new Error((int)Errores.enumErrores.ZipFormatoIncorrecto, Errores.Descripciones[(int)Errores.enumErrores.ZipFormatoIncorrecto]);
                    return false;
                }

                // The header is loaded before the folder is created, so an archive with an invalid
                // form XML leaves nothing on disk.
                if (!CargarXML(formularioXML, true, EsBatch))
                {
                    return false;
                }

                Nombre = nombre;
                // Name and folder come from the arguments, not from the archive, so the same
                // archive can be imported under different names.
                RutaDirectorio = Path.Combine(rutaDirectorioTrabajo, Nombre);
                Descripcion = descripcion;
                Directory.CreateDirectory(RutaDirectorio);
                Ficheros.DarPermisosUsuariosDir(RutaDirectorio);

                // Must run before CargarFormulValor, which reads the values back from RutaFichero.
                formularioXML.Save(RutaFichero);

                CargarFormulValor(false, ref mlistaClavesNoCargadas);

                // Documents are written to the final folder, renamed from their keys, and only
                // then mirrored to TMP.
                CargarDocumentosZip(ficheros);
                RenombrarDocumentosCargadosZip();
                // The document count and the later saves read the "Otros Documentos TMP" folder,
                // so the loaded documents go there too.
                CopiaDocsDefinitivoATmp();
                // Runs after the copy because it counts and lists the TMP folder.
                CalculaClavesDependientesDocumentos();

                // Writes the recomputed document keys and clears Modificado; documents are already
                // in both folders, so the full Guardar is not needed.
                GuardarSoloClaves();
                return true;
            }
            catch (Exception ex)
            {
                // Any failure after the early checks ends here, and the working folder is deleted
                // recursively together with whatever was already extracted.
                mError = new Error((int)Errores.enumErrores.ZipFormatoIncorrecto, "Error al importar el ZIP " + ex.Message);
                //si ha habido error en la carga del zip se elimina el directorio en que se estaba realizando la operación
                if (Directory.Exists(RutaDirectorio))
                { Directory.Delete(RutaDirectorio, true); }
                return false;
            }
        }

        /// <summary>
        /// Devuelve el valor de una clave
        /// </summary>
        /// <param name="clave"></param>
        /// <returns>Valor de la clave</returns>
        public string DameClave(string clave)
        {
            // Each call fetches the FormulValor again; unknown keys give null, so callers
            // comparing with "" treat them as filled.
            FormulValor formulVal = mFormulsGlob.DameFormulValor(IdInstCuest);
            if (formulVal.GetCamp(clave) != null)
                return formulVal.GetCamp(clave).ValStr;
            else
                return null;
        }

        /// <summary>
        /// Modifica el valor de una clave
        /// </summary>
        /// <param name="clave"></param>
        public void ModificaClave(string clave, string valor)
        {
            // Unknown keys are ignored without any error.
            IValorCampExpr valCamp = mFormulsGlob.DameFormulValor(IdInstCuest).GetCamp(clave);
            if (valCamp != null)
                valCamp.ValStr = valor;
        }

        /// <summary>
        /// Borra todos los campos de la Transferencia de Resultados.
        /// </summary>
        public void BorraTR()
        {
            // Walks 24003 codes from C8210000 to C8234002; codes with no field give null, pass the
            // test and hit ModificaClave, which then does nothing.
            for (int i = 8210000; i <= 8234002; i++)
            {
                if (DameClave("C" + i.ToString()) != "")
                {
                    ModificaClave("C" + i.ToString(), "");
                }
            }
        }

        public void CalculaNifMasFechaCierre()
        {
        }

        public void CalculaCamposFecha()
        {
        }

        public void CalculaFechaCierreInstancia()
        {
        }

        private string CalculaCampoFecha(string CodigoClaveDia, string CodigoClaveMes, string CodigoClaveAno)
        {
            string dia = DameClave(CodigoClaveDia);
            string mes = DameClave(CodigoClaveMes);
            string ano = DameClave(CodigoClaveAno);
            string res;
            if (dia != string.Empty && mes != string.Empty && ano != string.Empty)
            {
                if (Convert.ToInt32(ano) < 2000)
                {
                    ano = Convert.ToString(Convert.ToInt32(ano) + 2000);
                }
                res = dia.PadLeft(2, '0') + '.' + mes.PadLeft(2, '0') + '.' + ano;
            }
            else
            {
                res = string.Empty;
            }
            return res;
        }

        /// <summary>
        /// Normaliza el valor de la clave del código postal de la instancia
        /// </summary>
        public void CalculaClaveCodigoPostalInstancia()
        {
            // Only acts when the value contains a dot. Examples: "28.001" gives "28" and "001",
            // the first part is shorter than 4 so they join to "28001"; "1234.5" keeps "1234" and
            // pads to "01234"; "8.0123" gives "80123".
            string claveCP = DameClave("C8081205");
            if (claveCP != null)
            {
                int posPunto = claveCP.IndexOf('.');
                if (posPunto != -1)
                {
                    string cp1, cp2;
                    cp1 = claveCP.Substring(0, posPunto); //codigo antes del punto
                    cp2 = claveCP.Substring(posPunto + 1);

                    if (cp1.Length >= 4)
                    {
                        claveCP = cp1;
                    }
                    else
                    {
                        claveCP = cp1 + cp2;
                        // Joined codes longer than 5 are cut to their first five characters before
                        // padding.
                        if (claveCP.Length > 5)
                        {
                            claveCP = claveCP.Substring(0, 5);
                        }
                    }
                    ModificaClave("C8081205", claveCP.PadLeft(5, '0'));
                }
            }
        }

        /// <summary>
        /// Calcula el valor de la clave del codigo 2D a partir de las claves base
        /// </summary>
        public void GeneraCodigo2D()
        {
            Persistencia.InfoFormulario infoFormulario = new Persistencia.InfoFormulario();
            infoFormulario.Claves = new Dictionary<string, string>();
            // Collects the current value of each 2D key code; Dictionary.Add throws if the code
            // list repeats a code.
            foreach (string codclave in BradeTo.D2.Comunes.DataSets.CodigoClave.DameCodigosClaveDel2D())
            {
                infoFormulario.Claves.Add(codclave, DameClave(codclave));
            }
            // The generated XML is passed through Comprimir.XML_Zip_B64 and the resulting string
            // is stored in key C8081210.
            string xml = Comprimir.XML_Zip_B64(Persistencia.GenerarXML(infoFormulario, false, true));
            ModificaClave("C8081210", xml);
        }

        public void CalculaClaveDeLetras()
        {
        }

        public void CalculaClaveVersion() { }

        public void CalculaClavesDependientesDocumentos()
        {
            // Counts every file in "Otros Documentos TMP", including Thumbs.db, while the listing
            // below skips it.
            int ficheros = Directory.GetFiles(RutaOtrosDocumentosTMP()).Length;
            if (ficheros > 0)
            {
                // Example: two files "A.pdf" and "B.jpg" set C8080812 to "1" and C8080814 to "2".
                ModificaClave("C8080812", "1");
                ModificaClave("C8080814", ficheros.ToString());
            }
            else
            {
                ModificaClave("C8080812", "0");
                ModificaClave("C8080814", "0");
            }

            //borrado de todas las claves
            for (int i = 11; i <= 99; ++i)
            {
                string clave = "C80810XX".Replace("XX", i.ToString().PadLeft(2, '0'));
                ModificaClave(clave, "");
            }
            int contador = 1;
            foreach (string fichero in Directory.GetFiles(RutaOtrosDocumentosTMP()))
            {
                if (!fichero.ToUpper().EndsWith("THUMBS.DB"))
                {
                    // Names without extension are written in directory order from C8081011 on; in
                    // the example, "A" goes to C8081011 and "B" to C8081012.
                    string clave = "C80810XX".Replace("XX", (10 + contador).ToString().PadLeft(2, '0'));
                    ModificaClave(clave, Path.GetFileNameWithoutExtension(fichero));
                    contador++;
                }
            }
        }
        
        public void CalculaClavesValorInicial()
        {
            // Opposite direction to EstructurarClaves: the header CIF is pushed into key C1010.
            ModificaClave("C1010", CIF);
            if (Tipo == TipoFormulario.enumTipoFormulario.BRADETO)
            {
                ModificaClave("C8080827", Convert.ToString(1));
                ModificaClave("C8080828", Convert.ToString(1));
                ModificaClave("C8080829", Convert.ToString(1));
            }
        }

        public bool ExisteFicheroTMP(string nombre, bool tipado)
        {
            // tipado picks "Documentos TMP"; otherwise "Otros Documentos TMP". Names are compared
            // without extension and case-insensitively, so "balance" matches "BALANCE.PDF".
            if (tipado)
            {
                foreach (string fichero in Directory.GetFiles(RutaDocumentosTMP()))
                {
                    if (Path.GetFileNameWithoutExtension(fichero).ToUpper() == nombre.ToUpper())
                        return true;
                }
            }
            else
            {
                foreach (string fichero in Directory.GetFiles(RutaOtrosDocumentosTMP()))
                {
                    if (Path.GetFileNameWithoutExtension(fichero).ToUpper() == nombre.ToUpper())
                        return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Copia los documentos de los directorios definitivos a los temporales
        /// </summary>
        public void CopiaDocsDefinitivoATmp()
        {
            CopiarDirectorio(RutaDocumentos(), RutaDocumentosTMP());
            CopiarDirectorio(RutaOtrosDocumentos(), RutaOtrosDocumentosTMP());
        }

        /// <summary>
        /// Copia los documentos de los directorios temporales a los definitivos
        /// </summary>
        public void CopiaDocsTmpADefinitivo()
        {
            CopiarDirectorio(RutaDocumentosTMP(), RutaDocumentos());
            CopiarDirectorio(RutaOtrosDocumentosTMP(), RutaOtrosDocumentos());
        }

        /// <summary>
        /// Makes the destination a mirror of the origin's top-level files: destination files are
        /// deleted first, so File.Copy without overwrite does not collide. Subfolders are not
        /// copied and Thumbs.db is skipped on both sides.
        /// </summary>
        private void CopiarDirectorio(string origen, string destino)
        {
            //borrado de los ficheros que están en el destino
            foreach (string fichero in Directory.GetFiles(destino))
            {
                if (!fichero.ToUpper().EndsWith("THUMBS.DB"))
                {
                    File.Delete(fichero);
                }
            }
            //copiado de los ficheros a destino
            foreach (string fichero in Directory.GetFiles(origen))
            {
                if (!fichero.ToUpper().EndsWith("THUMBS.DB"))
                {
                    File.Copy(fichero, Path.Combine(destino, Path.GetFileName(fichero)));
                }
            }
        }

        public void EliminarFicherosTipadosSobrantes()
        {
            // Applies only to the typed folders; files for which ValidacionFicheros.FicheroOculto
            // returns true and whose extension is not in the list are deleted. Any exception ends
            // the sweep silently, leaving later files untouched.
            try
            {
                foreach (string fichero in Directory.GetFiles(RutaDocumentosTMP()))
                {
                    if (ValidacionFicheros.FicheroOculto(fichero))
                    {
                        if (!ValidacionFicheros.ExtensionValida(fichero, "TXT;JPG;JPEG;TIF;TIFF;PDF"))
                        {
                            File.Delete(fichero);
                        }
                    }
                }
                foreach (string fichero in Directory.GetFiles(RutaDocumentos()))
                {
                    if (ValidacionFicheros.FicheroOculto(fichero))
                    {
                        if (!ValidacionFicheros.ExtensionValida(fichero, "TXT;JPG;JPEG;TIF;TIFF;PDF"))
                        {
                            File.Delete(fichero);
                        }
                    }
                }
            }
            catch (Exception)
            { }
        }

        public void EliminaFicherosPresentacion()
        {
            // Deletes every top-level file in "Presentacion" except Thumbs.db; nothing happens
            // when the folder does not exist.
            if (Directory.Exists(RutaDirectorioPresentacion))
            {
                foreach (string fichero in Directory.GetFiles(RutaDirectorioPresentacion))
                {
                    if (!fichero.ToUpper().EndsWith("THUMBS.DB"))
                    {
                        File.Delete(fichero);
                    }
                }
            }
        }

        /// <summary>
        /// Same matching as ExisteFicheroTMP, but on the final folders.
        /// </summary>
        public bool ExisteFicheroDef(string nombre, bool tipado)
        {
            if (tipado)
            {
                foreach (string fichero in Directory.GetFiles(RutaDocumentos()))
                {
                    if (Path.GetFileNameWithoutExtension(fichero).ToUpper() == nombre.ToUpper())
                        return true;
                }
            }
            else
            {
                foreach (string fichero in Directory.GetFiles(RutaOtrosDocumentos()))
                {
                    if (Path.GetFileNameWithoutExtension(fichero).ToUpper() == nombre.ToUpper())
                        return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Every file whose name without extension matches is deleted, so "Balance" removes both
        /// "Balance.pdf" and "Balance.jpg".
        /// </summary>
        public void EliminarFicheroTMP(string nombre, bool tipado)
        {
            if (tipado)
            {
                foreach (string fichero in Directory.GetFiles(RutaDocumentosTMP()))
                {
                    if (Path.GetFileNameWithoutExtension(fichero).ToUpper() == nombre.ToUpper())
                    {
                        File.Delete(fichero);
                    }
                }
            }
            else
            {
                foreach (string fichero in Directory.GetFiles(RutaOtrosDocumentosTMP()))
                {
                    if (Path.GetFileNameWithoutExtension(fichero).ToUpper() == nombre.ToUpper())
                    {
                        File.Delete(fichero);
                    }
                }
            }
        }

        public void EliminarFicheroDef(string nombre, bool tipado)
        {
            if (tipado)
            {
                foreach (string fichero in Directory.GetFiles(RutaDocumentos()))
                {
                    if (Path.GetFileNameWithoutExtension(fichero).ToUpper() == nombre.ToUpper())
                    {
                        File.Delete(fichero);
                    }
                }
            }
            else
            {
                foreach (string fichero in Directory.GetFiles(RutaOtrosDocumentos()))
                {
                    if (Path.GetFileNameWithoutExtension(fichero).ToUpper() == nombre.ToUpper())
                    {
                        File.Delete(fichero);
                    }
                }
            }
        }

        public bool HayCambiosDocs()
        {
            // True when either the typed or the other-documents pair differs.
            if (!DirectoriosIguales(RutaDocumentosTMP(), RutaDocumentos()) || !DirectoriosIguales(RutaOtrosDocumentosTMP(), RutaOtrosDocumentos()))
                return true;
            else
                return false;
        }

        /// <summary>
        /// Two folders count as equal when they hold the same top-level file names and each origin
        /// file has the same last write time as its copy; file contents are never compared.
        /// </summary>
        private bool DirectoriosIguales(string origen, string destino)
        {
            //recorrido de cada fichero del origen, para ver si existe en el destino
            foreach (string fichero in Directory.GetFiles(origen))
            {
                if (!File.Exists(Path.Combine(destino, Path.GetFileName(fichero))))
                {
                    return false;
                }
            }
            //recorrido de cada fichero del destino, para ver si existe en el origen 
            foreach (string fichero in Directory.GetFiles(destino))
            {
                if (!File.Exists(Path.Combine(origen, Path.GetFileName(fichero))))
                {
                    return false;
                }
            }
            //recorrido de cada fichero del origen, para ver si tiene la misma fecha
            foreach (string fichero in Directory.GetFiles(origen))
            {
                if (File.GetLastWriteTime(fichero) != File.GetLastWriteTime(Path.Combine(destino, Path.GetFileName(fichero))))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Sums the byte lengths of top-level files in both final folders, Thumbs.db included; the
        /// TMP variant below does the same for the working folders.
        /// </summary>
        public long ObtenerTamañoTotal()
        {
            long tamañoTotal = 0;
            foreach (string f in Directory.GetFiles(RutaDocumentos()))
            {
                FileInfo fi = new FileInfo(f);
                tamañoTotal = tamañoTotal + fi.Length;
            }
            foreach (string f in Directory.GetFiles(RutaOtrosDocumentos()))
            {
                FileInfo fi = new FileInfo(f);
                tamañoTotal = tamañoTotal + fi.Length;
            }
            return tamañoTotal;
        }

        public long ObtenerTamañoTotal_TMP()
        {
            long tamañoTotal = 0;
            foreach (string f in Directory.GetFiles(RutaDocumentosTMP()))
            {
                FileInfo fi = new FileInfo(f);
                tamañoTotal = tamañoTotal + fi.Length;
            }
            foreach (string f in Directory.GetFiles(RutaOtrosDocumentosTMP()))
            {
                FileInfo fi = new FileInfo(f);
                tamañoTotal = tamañoTotal + fi.Length;
            }
            return tamañoTotal;
        }

        /// <summary>
        /// Guardado completo del formulario: fichero FORMULARIO.XML, claves documentales y documentos
        /// </summary>
        public void Guardar()
        {
            // Keys are written before the documents are copied from TMP to the final folders.
            GuardarSoloClaves();
            CopiaDocsTmpADefinitivo();
        }

        /// <summary>
        /// Guardado del formulario de datos y claves, pero no de documentos
        /// </summary>
        public void GuardarSoloClaves()
        {
            EstructurarClaves();
            // Writes the values through the debugging manager, under the form name and the current
            // Version, to FORMULARIO.XML.
            this.GestorDepuracion.DameFormulsGlob.GuardarCuestModificables(Nombre, RutaFichero, Version);
            Modificado = false;
        }

        public void ObtenerDatosHuella(ref string Huella, ref string FechaHuella)
        {
            FileInfo fi = new FileInfo(RutaFicheroHuella);
            if (fi.Exists)
            {
                // Only the first line of Huella.txt is read, and the date is the file's creation
                // time formatted by the current culture.
                StreamReader sr = fi.OpenText();
                Huella = sr.ReadLine();
                sr.Close();
                FechaHuella = fi.CreationTime.ToString();
            }
            else
            {
                // Both outputs receive the same placeholder text when the file is missing.
                Huella = "<no existe fichero Huella.txt>";
                FechaHuella = "<no existe fichero Huella.txt>";
            }
        }

        public string ObtenerFicheroZIP_Presentacion()
        {
            string nombreFichero = "";
            // Returns a path only when exactly one "*.zip.previo" file exists; none or several
            // give "". The Presentacion folder must exist, since Directory.GetFiles throws
            // otherwise.
            foreach (string ficheroEncontrado in Directory.GetFiles(RutaDirectorioPresentacion, "*.zip.previo"))
            {
                if (nombreFichero == "")
                {
                    nombreFichero = ficheroEncontrado;
                }
                else
                {
                    nombreFichero = "";
                    break;
                }
            }
            return nombreFichero;
        }

        public string ObtenerNombreXMLEnvio(bool extension)
        {
            // For "X.zip" this returns "X.xml" with extension and "X" without;
            // ObtenerNombreZipRetorno then gives "X_DPR.ZIP" and ObtenerNombreXMLRespuesta
            // "X.retorno.xml".
            string nombreFichero = NombreFicheroZip;
            if (extension)
            {
                return nombreFichero = nombreFichero.Replace(".zip", ".xml");
            }
            return nombreFichero = nombreFichero.Replace(".zip", "");
        }

        public string ObtenerNombreZipRetorno()
        {
            return ObtenerNombreXMLEnvio(true).Replace(".xml", "_DPR.ZIP");
        }

        public string ObtenerNombreXMLRespuesta()
        {
            return ObtenerNombreXMLEnvio(false) + ".retorno.xml";
        }

        private void CargarDocumentosZip(Dictionary<string, byte[]> ficheros)
        {
            foreach (string clave in ficheros.Keys)
            {
                // Every entry except the form XML is handled here: names starting with "OTROS" are
                // written to "Otros Documentos" with the allowed extension list, any other gets an
                // ImportacionFichero warning and is skipped.
                if (clave.ToUpper() != NombreFichero)
                {
                    if (clave.ToUpper().StartsWith("OTROS"))
                    {
                        Ficheros.CopiarFichero(RutaOtrosDocumentos(), clave, ficheros[clave], "TXT;JPG;JPEG;TIF;TIFF;PDF", mListaWarnings);
                    }
                    else
                    {
                        mListaWarnings.Add(new Warning((int)Errores.enumErrores.ImportacionFichero, "El fichero '" + clave + "' no es un archivo esperado. No se va a importar."));
                    }
                }
            }
        }

        /// <summary>
        /// Se renombran los documentos cargados de un zip
        /// </summary>
        private void RenombrarDocumentosCargadosZip()
        {
            foreach (string fichero in Directory.GetFiles(RutaOtrosDocumentos()))
            {
                //obtengo el nombre sin extensión
                string nombreBase = Path.GetFileNameWithoutExtension(fichero).ToUpper();

                //compruebo si el nombre base es del tipo OtrosXX
                int posicion;
                // Example: "Otros3.pdf" gives base "OTROS3" and position 3, so its name is read
                // from key C8081013; a value "Balance" renames it to "Balance.pdf.tmp".
                if (Int32.TryParse(nombreBase.Replace("OTROS", ""), out posicion))
                {
                    //si hay un nombre para el fichero, entonces lo renombramos
                    string clave = "C80810XX".Replace("XX", (10 + posicion).ToString().PadLeft(2, '0'));
                    if (DameClave(clave) != "")
                    {
                        // The ".tmp" suffix keeps renamed files apart from the originals until
                        // this loop ends; a key value that would place the file outside "Otros
                        // Documentos" produces a warning and the file keeps its name.
                        string nuevoNombre = Path.Combine(RutaOtrosDocumentos(), DameClave(clave) + Path.GetExtension(fichero) + ".tmp");
                        if (!EstaDentroDeDirectorio(RutaOtrosDocumentos(), nuevoNombre))
                        { this.ListaWarnings.Add(new Warning((int)Errores.enumErrores.OtrosDocumentos, "El fichero '" + DameClave(clave) + "' no tiene un nombre válido.")); }
                        else if (!File.Exists(nuevoNombre))
                        { File.Move(fichero, nuevoNombre); }
                        else
                        { this.ListaWarnings.Add(new Warning((int)Errores.enumErrores.OtrosDocumentos, "El fichero '" + DameClave(clave) + "' está repetido.")); }
                    }
                    else
                    {
                        this.ListaWarnings.Add(new Warning((int)Errores.enumErrores.OtrosDocumentos, "El fichero '" + nombreBase + "' no tiene rellena la correspondiente clave con el nombre."));
                    }
                }
                else
                {
                    this.ListaWarnings.Add(new Warning((int)Errores.enumErrores.OtrosDocumentos, "El fichero '" + nombreBase + "' no tiene el formato esperado."));
                }
            }

            //se elimina la extensión .tmp, que tenían los ficheros renombrados
            foreach (string fichero in Directory.GetFiles(RutaOtrosDocumentos()))
            {
                // Drops ".tmp" from every file ending in it, unless the final name already exists,
                // in which case the ".tmp" file stays as it is.
                if (fichero.EndsWith(".tmp"))
                {
                    if (!File.Exists(fichero.Substring(0, fichero.Length - 4)))
                    { File.Move(fichero, fichero.Substring(0, fichero.Length - 4)); }
                }
            }
        }

        private static bool EstaDentroDeDirectorio(string directorio, string ruta)
        {
            // The base gets exactly one trailing separator so that a sibling such as "Otros
            // Documentos2" does not match "Otros Documentos"; both paths are made absolute first,
            // which resolves "..".
            string baseCompleta = Path.GetFullPath(directorio).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) + Path.DirectorySeparatorChar;
            return Path.GetFullPath(ruta).StartsWith(baseCompleta, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Calcula el valor de las claves relativas a la transferencia de resultados.
        /// </summary>
        public void CalculaClavesTR()
        {
            // Key C8080827 receives the value ClaveLetras.DameValorTR computes from the current
            // FormulValor; CalculaClavesValorInicial also writes this key for BRADETO forms.
            ModificaClave("C8080827", BradeTo.D2.Utiles.ClaveLetras.DameValorTR(DameFormulValor, false, false));
        }
    }
}
