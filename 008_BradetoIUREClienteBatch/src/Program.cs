/*
 * Runs one batch command chosen by the first argument: open a form in the desktop interface,
 * delete its directory, load it from a ZIP file, validate it, pre-generate a submission or finish
 * one. Each command parses its switches through InterpretaParametros. The load, validate and send
 * commands reset the error file, load the form from dirTrabajo/nombre into a FormularioDepuracion
 * kept in Globales, and write errors and warnings to that file. Every path ends in FinProceso,
 * which prints the exit code and exits with it: 0 for success, 1 for warnings or an unknown
 * command, 2 for errors.
 */
using System;
using System.Collections.Generic;

using System.Windows.Forms;
using System.IO;

using Bradeto.IURE.Dominios;
using Bradeto.IURE.Utiles;
using Bradeto.IURE.Depuracion.Controles;
using Bradeto.IURE.Depuracion;
using Bradeto.IURE.Cliente;
using Bradeto.IURE.Entidades;
using Bradeto.IURE.FormsVB.GeneracionEnvio;
using System.Threading;
using System.Globalization;
using BradeTo.D2.Utiles;

namespace Bradeto.IURE.ClienteBatch
{
    public class Program
    {
        // Programa principal
        [STAThread]
        public static void Main(string[] args)
        {
            // ValidarFormulario, GenerarEnvio and TerminarEnvio have no try block around their
            // whole body, so an unexpected exception from them reaches the handler below, which
            // shows a dialog even in batch use.
            try
            {
                // The number format is set before any command runs, so every later parse and
                // format on this thread uses a comma as the decimal separator.
                EstablecerFormatoDecimales();

                if (args.Length > 0)
                {
                    // Command words are compared upper-cased, so /cargar and /CARGAR are the same.
                    // The command switch stays in args and is checked again by the parameter
                    // validators.
                    if (args[0].ToUpper() == "/ABRIR")
                    {
                        String nombre = "";
                        String pathDirTrabajo = "";
                        InterpretaParametros.ValidaParametrosAbrir(args, ref nombre, ref pathDirTrabajo);
                        AbrirFormulario(pathDirTrabajo, nombre);
                    }
                    else if (args[0].ToUpper() == "/BORRAR")
                    {
                        String nombre = "";
                        String pathDirTrabajo = "";
                        InterpretaParametros.ValidaParametrosBorrar(args, ref nombre, ref pathDirTrabajo);
                        BorrarFormulario(pathDirTrabajo, nombre);
                    }
                    else if (args[0].ToUpper() == "/CARGAR")
                    {
                        String nombre = "";
                        String desc = "";
                        String pathDirTrabajo = "";
                        String pathZIPEntrada = "";
                        String pathFicheroErrores = "";
                        InterpretaParametros.ValidaParametrosCargar(args, ref nombre, ref desc, ref pathDirTrabajo, ref pathZIPEntrada, ref pathFicheroErrores);
                        CargarFormulario(pathDirTrabajo, nombre, desc, pathZIPEntrada, pathFicheroErrores);
                    }
                    else if (args[0].ToUpper() == "/VALIDAR")
                    {
                        String nombre = "";
                        String pathDirTrabajo = "";
                        String pathFicheroErrores = "";
                        InterpretaParametros.ValidaParametrosValidar(args, ref nombre, ref pathDirTrabajo, ref pathFicheroErrores);
                        ValidarFormulario(pathDirTrabajo, nombre, pathFicheroErrores);
                    }
                    else if (args[0].ToUpper() == "/PREGENERAR")
                    {
                        String nombre = "";
                        String pathDirTrabajo = "";
                        String pathFicheroErrores = "";
                        String pathSalida = "";

                        // PreGeneración del envío
                        InterpretaParametros.ValidaParametrosPreGenerar(args, ref nombre, ref pathDirTrabajo, ref pathFicheroErrores);
                        // Pre-generation takes no DIRSALIDA switch. Its output goes to the
                        // Presentacion folder under the form's directory, for example
                        // Trabajo\Dep1\Presentacion for /DIRTRABAJO:Trabajo /NOMBRE:Dep1.
                        pathSalida = System.IO.Path.Combine(System.IO.Path.Combine(pathDirTrabajo, nombre), "Presentacion");

                        // The generation step is called unforced and without a certificate PDF, so
                        // missing mandatory data or validation errors end the run with code 2.
                        GenerarEnvio(pathDirTrabajo, nombre, pathSalida, false, pathFicheroErrores, "");
                    }
                    else if (args[0].ToUpper() == "/TERMINARENVIO")
                    {
                        String nombre = "";
                        String pathDirTrabajo = "";
                        String pathFicheroErrores = "";
                        String pathSalida = "";
                        String pathFicheroPDF_Certificado = "";
                        Boolean adjuntarHuella = false;
                        // This command takes its output folder from DIRSALIDA and requires
                        // PDFCERTIFICADO.
                        InterpretaParametros.ValidaParametrosTerminarEnvio(args, ref nombre, ref pathDirTrabajo, ref pathSalida, ref pathFicheroErrores, ref pathFicheroPDF_Certificado, ref adjuntarHuella);

                        TerminarEnvio(pathDirTrabajo, nombre, pathSalida, pathFicheroErrores, pathFicheroPDF_Certificado, adjuntarHuella);
                    }
                    else
                    {
                        Console.WriteLine("Parámetros incorrectos.");
                        Program.FinProceso(1);
                    }
                }
                else
                {
                    // With no arguments at all, the same message and code 1 are used as for an
                    // unknown command.
                    Console.WriteLine("Parámetros incorrectos.");
                    Program.FinProceso(1);
                }
            }
            catch (Exception ex)
            {
                 // Exceptions that reach this point show a dialog and then end the process
                 // with code 2 through FinProceso.
                 MessageBox.Show(ex.ToString());
                 Program.FinProceso(2);
            }
        }



        // Finaliza el proceso batch
        public static void FinProceso(int exitCode)
        {
            // The code is echoed to standard output before exiting, so it is the last line a
            // caller reading the console sees.
            Console.WriteLine(exitCode);
            // Environment.Exit ends the process at once, so no statement after a FinProceso call
            // ever runs; callers rely on this instead of returning.
            Environment.Exit(exitCode);
        }


        // Abre un formulario
        public static void AbrirFormulario(String dirTrabajo, String nombre)
        {
            // The form must already exist as a subdirectory of the working directory; otherwise
            // the run ends with code 1.
            if (!Directory.Exists(Path.Combine(dirTrabajo, nombre)))
            {
                Console.WriteLine("El directorio " + dirTrabajo + " no existe.");
                Program.FinProceso(1);
            }

            Formulario f = GestorFormularios.DameFormulario(Path.Combine(dirTrabajo, nombre));

            // Para importar los valores del sistema antiguo
            List<Depuracion.Formularios.Cache.ClaveNoImportadaEnFV> listaNoImportada = new List<Depuracion.Formularios.Cache.ClaveNoImportadaEnFV>();
            // The list receives any keys that the load could not import; this command does not
            // report them.
            f.CargarFormulValor(false, ref listaNoImportada);

            FormularioDepuracion frmD = new FormularioDepuracion(f, true);

            // The current form is registered in Globales before Application.Run starts the message
            // loop. The process exits with 0 once the main window closes.
            Globales.FormPrincipal = new FrmPrincipal();
            Globales.FormularioActual = frmD;
            Application.Run(Globales.FormPrincipal);

            Program.FinProceso(0);
        }


        // Borrar un formulario
        public static void BorrarFormulario(String dirTrabajo, String nombre)
        {
            String pathDirectorio = Path.Combine(dirTrabajo, nombre);
            if (!Directory.Exists(pathDirectorio))
            {
                // A missing form directory gives code 1, while a failed recursive delete gives
                // code 2.
                FinProceso(1);
            }

            try
            {
                // Deletes the whole form directory, including all of its files and subdirectories.
                Directory.Delete(pathDirectorio, true);
            }
            catch (Exception)
            {
                FinProceso(2);
            }

            Program.FinProceso(0);
        }


        // Cargar un formulario
        public static void CargarFormulario(String dirTrabajo, String nombreDep, String descripcion, String ficheroZIP, String ficheroErrores)
        {
            try
			{
                // Reseteamos el fichero de errores
                FicheroErrores.ReseteaErrores(ficheroErrores, dirTrabajo, nombreDep, "CARGAR");

                // Runs only after the reset, because the error file must exist with its header
                // before any line is appended.
                Validaciones.ValidacionesPreviasCarga(dirTrabajo, nombreDep, ficheroErrores);

                Formulario f = new Formulario();

                // Carga datos en el formulario

                if (!f.CargarZIP(ficheroZIP, nombreDep, descripcion, dirTrabajo, true))
				{
					// Error. Convertimos los códigos de error del formulario a códigos Batch
					FicheroErrores.RegistraError(ficheroErrores, f.Error.Codigo,  f.Error.Descripcion);
					// The form's own error code and text are written through the numeric
					// RegistraError overload. The load then stops with code 2 before anything is
					// saved.
					Program.FinProceso(2);
				}

                // Guardamos los datos en el formulario
                f.Guardar();


                
                // Becomes true when any warning or unloaded key is reported, which turns a
                // successful load into exit code 1.
                bool warnings = false;

                // Verificar actualizaciones de la aplicación
                VerificarNuevaVersion(f);

                // Ofrecer Warnings
                if (f.ListaWarnings.Count > 0)
                {
                    foreach (Warning warn in f.ListaWarnings)
                    {
                        FicheroErrores.RegistraError(ficheroErrores, warn.Codigo, warn.Descripcion);
                    }
                    warnings = true;
                }

                // Ofrecer campos no importados
                if (f.ListaClavesNoCargadas.Count > 0)
                {
                    foreach (Depuracion.Formularios.Cache.ClaveNoImportadaEnFV clave in f.ListaClavesNoCargadas)
                    {
                        // Each key that was not loaded is logged as CARGAR_CampoNoCargado, with
                        // its code and description as the two text parameters.
                        FicheroErrores.RegistraError(ficheroErrores, Errores.enumErrores.CARGAR_CampoNoCargado, new String[] { clave.codigoClave, clave.Descripcion });
                    }
                    warnings = true;
                }            


                // Example: a clean load with a newer application version available still exits
                // with 1, because that notice was added to ListaWarnings above.
                if (warnings)
                {
                    // Mostrar advertencias
                    Program.FinProceso(1);
                }
                else
                {
                    // Sin errores
                    Program.FinProceso(0);
                }
			}
			catch (Exception ex)
			{ 
				// The full exception text, stack trace included, goes to the error file, since
				// this path shows no dialog.
				FicheroErrores.RegistraError(ficheroErrores, Errores.enumErrores.CARGA_EXCEPCION,  ex.ToString());
				Program.FinProceso(2);
			}
        }

        /// <summary>
        /// Adds at most one warning to the form. It adds a new-version notice, or a could-not-check
        /// notice when the check throws, including when the proxy port is not numeric. Nothing is
        /// added when VerificarActualizaciones is off.
        /// </summary>
        private static void VerificarNuevaVersion(Formulario f)
        {
            // Loads the application data first, since the flag and the cached fields below are
            // read from Globales.DatosAplicacion.
            Globales.CargarDatosAplicacion();
            if (Globales.DatosAplicacion.VerificarActualizaciones)
            {
                try
                {
                    if (ExisteNuevaVersion())
                    {
                        f.ListaWarnings.Add(new Warning((int)Errores.enumErrores.NuevaVersion, Errores.Descripciones[(int)Errores.enumErrores.NuevaVersion]));
                    }
                }
                catch (Exception)
                {
                    f.ListaWarnings.Add(new Warning((int)Errores.enumErrores.NoPosibleVerificarNuevaVersion, Errores.Descripciones[(int)Errores.enumErrores.NoPosibleVerificarNuevaVersion]));
                }

            }
        }

        // Controlar actualizaciones
        private static bool ExisteNuevaVersion()
        {
            bool existeNueva = false;

            // The local version is the ProductVersion of the running executable file.
            System.Diagnostics.FileVersionInfo metaInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location);
            String sVersionLocal = metaInfo.ProductVersion.ToString();

            // On the first check there is no stored date, so a fixed past date is set and the
            // local version is stored as the last known web version.
            if (Globales.DatosAplicacion.IsFechaUltimaComprobacionBatchNull())
            {
                Globales.DatosAplicacion.FechaUltimaComprobacionBatch = new DateTime(2000, 1, 1);
                Globales.DatosAplicacion.UltimaVersionWeb = sVersionLocal;
            }

            DateTime FechaUltimaComprobacion = Globales.DatosAplicacion.FechaUltimaComprobacionBatch;
            // The web is queried only after more than DiasActualizacion days; until then the
            // cached web version is used. With 7 days, a check 3 days old compares against the
            // cache, while one 10 days old queries the web. Days counts whole days only, so 7 days
            // and 23 hours still counts as 7.
            if (DateTime.Now.Subtract(FechaUltimaComprobacion).Days <= Globales.DatosAplicacion.DiasActualizacion)
            {
                // Se compara con la última versión web guardada
                String VersionWeb = Globales.DatosAplicacion.UltimaVersionWeb;
                if (!ControlVersiones.EsUltimaVersion(sVersionLocal, VersionWeb))
                {
                    existeNueva = true;
                }
                else
                {
                    existeNueva = false;
                }
            }
            else
            {
                // Consultar la web 
                try
                {
                    // Sin Configuracion proxy y pasando el parametro de la version actual
                    VersionApp ultimaVersion = ControlVersiones.DameUltimaVersion(Properties.Settings.Default.urlVersionesHtml, metaInfo.ProductVersion.ToString());
                    if (!ControlVersiones.EsUltimaVersion(sVersionLocal, ultimaVersion.Version))
                    {
                        existeNueva = true;
                    }
                    else
                    {
                        existeNueva = false;
                    }
                    // Guardar resultado                    
                    Globales.DatosAplicacion.UltimaVersionWeb = ultimaVersion.Version;
                }
                catch (Exception)
                {
                    // Reconsultamos usando configuración Proxy (si existe):
                    int puerto = 80;
                    // An empty port means 80. A non-numeric value makes Convert.ToInt32 throw,
                    // which leaves this method and becomes a could-not-check warning in
                    // VerificarNuevaVersion.
                    if (Globales.DatosAplicacion.PuertoProxy != "") puerto = Convert.ToInt32(Globales.DatosAplicacion.PuertoProxy);
                    // Retries through the configured proxy. If this call also throws, the date
                    // below is not saved, so the next run queries the web again.
                    VersionApp ultimaVersion = ControlVersiones.DameUltimaVersion(Properties.Settings.Default.urlVersionesHtml
                                                               , sVersionLocal
                                                               , Globales.DatosAplicacion.DireccionProxy
                                                               , puerto
                                                               , ""
                                                               , "");
                    
                    if (!ControlVersiones.EsUltimaVersion(sVersionLocal, ultimaVersion.Version))
                    {
                        existeNueva = true;
                    }
                    else
                    {
                        existeNueva = false;
                    }
                    // Guardar resultado 
                    Globales.DatosAplicacion.UltimaVersionWeb = ultimaVersion.Version;
                }
                // Guardamos fecha para el próximo control
                Globales.DatosAplicacion.FechaUltimaComprobacionBatch = DateTime.Now;
                // The new date and version are saved only after a web query has returned, which
                // restarts the interval tested above.
                Globales.GuardarDatosAplicacion();
            }

            return existeNueva;
        }


        // Validar el formulario
        public static void ValidarFormulario(String dirTrabajo, String nombreDep, String ficheroErrores)
        {
            // Reseteamos el fichero de errores
            FicheroErrores.ReseteaErrores(ficheroErrores, dirTrabajo, nombreDep, "VALIDAR");

            Validaciones.ValidacionesPreviasValidacion(dirTrabajo, nombreDep, ficheroErrores);
            
            // Cargamos el formulario
            Formulario f = GestorFormularios.DameFormulario(Path.Combine(dirTrabajo, nombreDep));

            // Para importar los valores del sistema antiguo
            List<Depuracion.Formularios.Cache.ClaveNoImportadaEnFV> listaNoImportada = new List<Depuracion.Formularios.Cache.ClaveNoImportadaEnFV>();
            f.CargarFormulValor(false, ref listaNoImportada);

            FormularioDepuracion frmD = new FormularioDepuracion(f, true);

            Globales.FormPrincipal = new FrmPrincipal();
            Globales.FormularioActual = frmD;
            

            frmD.Validar(true);

            // All errors are written before all warnings; the exit code below then follows the
            // most serious kind present.
            if (frmD.ListaErrores.Count > 0)
            {
                foreach(Error err in frmD.ListaErrores)
                {
                    FicheroErrores.RegistraError(ficheroErrores, err.Codigo, err.Descripcion);
                }
            }

            if (frmD.ListaWarnings.Count > 0)
            {
                foreach (Warning warn in frmD.ListaWarnings)
                {
                    FicheroErrores.RegistraError(ficheroErrores, warn.Codigo, warn.Descripcion);
                }
            }

            // Errors take precedence: the code is 2 if there is any error, else 1 if there is any
            // warning, else 0.
            if (frmD.ListaErrores.Count > 0)
            {
                Program.FinProceso(2);
            }
            else if (frmD.ListaWarnings.Count > 0)
            {
                Program.FinProceso(1);
            }
            // Reached only when both lists are empty, since each earlier FinProceso ends the
            // process.
            Program.FinProceso(0);
        }


        // Generar envío
        public static void GenerarEnvio(String dirTrabajo, String nombreDep, String dirSalida, Boolean ForzarEnvio, String ficheroErrores, String ficheroPDF_Certificado)
        {
            // Reseteamos el fichero de errores
            FicheroErrores.ReseteaErrores(ficheroErrores, dirTrabajo, nombreDep, "PREGENERAR");

            Validaciones.ValidacionesPreviasPreGenerarEnvio(dirTrabajo, nombreDep, ficheroErrores, dirSalida);

            // Cargamos el formulario
            Formulario f = GestorFormularios.DameFormulario(Path.Combine(dirTrabajo, nombreDep));

            // Para importar los valores del sistema antiguo
            List<Depuracion.Formularios.Cache.ClaveNoImportadaEnFV> listaNoImportada = new List<Depuracion.Formularios.Cache.ClaveNoImportadaEnFV>();
            f.CargarFormulValor(false, ref listaNoImportada);

            FormularioDepuracion frmD = new FormularioDepuracion(f, true);

            Globales.FormPrincipal = new FrmPrincipal();
            Globales.FormularioActual = frmD;

            Boolean warnings = false;
            Boolean faltanDatosObligatorios = false;

            frmD.EjecutarTest();

            // Control de que están todos los campos obligatorios
            

            if (!frmD.CumpleObligatorias())
            {
                // In this branch mandatory data are missing, yet faltanDatosObligatorios is set
                // false. It ends true only when CumpleObligatorias holds, and bTodosObligatorios
                // below depends on that.
                faltanDatosObligatorios = false;
                FicheroErrores.RegistraError(ficheroErrores, Errores.enumErrores.FALTAN_OBLIG, new String[0]);
                // Unless forced, missing mandatory data stop the run with code 2 after
                // FALTAN_OBLIG is logged; when forced, the run continues.
                if (!ForzarEnvio)
                {
                    // Abortar envío
                    FinProceso(2);
                }
            }
            else
            {
                faltanDatosObligatorios = true;
            }

            // The form is saved even when the run was forced past missing data, and before the
            // second validation runs.
            frmD.Guardar();

            // hacemos una revalidación por si acaso
            frmD.Validar(true);

            if (frmD.ListaErrores.Count > 0)
            {
                foreach (Error err in frmD.ListaErrores)
                {
                    FicheroErrores.RegistraError(ficheroErrores, err.Codigo, err.Descripcion);
                }
            }

            if (frmD.ListaWarnings.Count > 0)
            {
                foreach (Warning warn in frmD.ListaWarnings)
                {
                    FicheroErrores.RegistraError(ficheroErrores, warn.Codigo, warn.Descripcion);
                }
                warnings = true;
            }

            // Unforced runs stop here with code 2 if validation found errors, after all errors and
            // warnings have been logged. Forced runs go on, and their exit code then depends only
            // on warnings, giving 0 or 1.
            if (!ForzarEnvio)
            {
                if (frmD.ListaErrores.Count > 0 )
                {
                    // Abortar envío                     
                    FinProceso(2);
                }
            }

            // Proponemos la generación
            Boolean bGenerar = false;
            Boolean bTodosObligatorios;
            // bTodosObligatorios is true only when there are no errors and faltanDatosObligatorios
            // is true, which happens when CumpleObligatorias held above.
            if ((frmD.ListaErrores.Count > 0) || (faltanDatosObligatorios == false))
            {
                bTodosObligatorios = false;
            }
            else
            {
                bTodosObligatorios = true;
            }
            

            // Generar envío
            clsGeneracionEnvio clsEnvio = new clsGeneracionEnvio(frmD.Formulario, frmD.ControlDepuracion);
            // bGenerar is passed still false. When called from Main, ficheroPDF_Certificado is
            // empty.
            clsEnvio.GenerarEnvio(dirSalida, false, null, bTodosObligatorios, ficheroPDF_Certificado, false, bGenerar);
           

            // Warnings raised by the generation step are logged like the validation warnings and
            // also lead to exit code 1.
            if (clsEnvio.ListaWarnings.Count > 0)
            {
                foreach (Warning warn in clsEnvio.ListaWarnings)
                {
                    FicheroErrores.RegistraError(ficheroErrores, warn.Codigo, warn.Descripcion);
                }
                warnings = true;
            }

            // Grabamos el formulario previo a enviar.
            try
            {
                // Copies the form file to its RutaFicheroPrevio path, overwriting any earlier
                // copy; a failed copy is logged and ends the run with code 2.
                File.Copy(Globales.FormularioActual.Formulario.RutaFichero, Globales.FormularioActual.Formulario.RutaFicheroPrevio, true);
            }
            catch (Exception)
            {
                FicheroErrores.RegistraError(ficheroErrores, Errores.enumErrores.ENVIO_ErrorAlForzarGrabarrFormulAntesEnvio);
                FinProceso(2);
            }

            if (warnings)
            {
                FinProceso(1);
            }
            else
            {
                FinProceso(0);
            }
        }


        // Terminar envío
        public static void TerminarEnvio(String dirTrabajo, String nombreDep, String dirSalida, String ficheroErrores, String ficheroPDF_Certificado, Boolean adjuntarHuella)
        {
            // Reseteamos el fichero de errores
            FicheroErrores.ReseteaErrores(ficheroErrores, dirTrabajo, nombreDep, "TERMINARENVIO");

            // Validaciones previas al envío
            Validaciones.ValidacionesPreviasEnvio(dirTrabajo, nombreDep, ficheroErrores, dirSalida, ficheroPDF_Certificado);

            // Cargamos el formulario
            Formulario f = GestorFormularios.DameFormulario(Path.Combine(dirTrabajo, nombreDep));

            // Para importar los valores del sistema antiguo
            List<Depuracion.Formularios.Cache.ClaveNoImportadaEnFV> listaNoImportada = new List<Depuracion.Formularios.Cache.ClaveNoImportadaEnFV>();
            f.CargarFormulValor(false, ref listaNoImportada);

            FormularioDepuracion frmD = new FormularioDepuracion(f, true);

            Globales.FormPrincipal = new FrmPrincipal();
            Globales.FormularioActual = frmD;

            Boolean informaInsercionHuella = false;
            
            // Control de que el PDF no está firmado
            if (adjuntarHuella)
            {
                // A signed certificate PDF stops the run with code 2 before any generation. A PDF
                // that already holds the fingerprint is logged, and the run continues but ends
                // with code 1.
                if (BradeTo.D2.Utiles.PDFCodigoBarras.PdfFirmado(ficheroPDF_Certificado))
                {
                    FicheroErrores.RegistraError(ficheroErrores, Errores.enumErrores.PDF_FIRMADO);
                    FinProceso(2);
                }
                else if (BradeTo.D2.Utiles.PDFCodigoBarras.HuellaEnPDF(ficheroPDF_Certificado))
                {
                    FicheroErrores.RegistraError(ficheroErrores, Errores.enumErrores.PDF_HUELLA_PRESENTE);
                    informaInsercionHuella = true;
                }
            }
            
            // Generar envío
            clsGeneracionEnvio clsEnvio = new clsGeneracionEnvio(frmD.Formulario, frmD.ControlDepuracion);
        
            String ficheroPDFEnvio = "";
            Proceso.enumResultado resultado;
            // Ultima generación de envío
            resultado = clsEnvio.GenerarEnvio(dirSalida, ficheroPDF_Certificado, adjuntarHuella, true, ref ficheroPDFEnvio);

            // Only the two listed results stop the run; any other result goes on to clear the
            // presentation folder.
            switch (resultado)
            {
                case Proceso.enumResultado.ERROR_CATEGORIA:
                    FicheroErrores.RegistraError(ficheroErrores, Errores.enumErrores.ENVIO_ErrorSobreciertaCategoria);
                    FinProceso(2);
                    break;
                case Proceso.enumResultado.ERROR_ERAPREVIO:
                    FicheroErrores.RegistraError(ficheroErrores, Errores.enumErrores.ENVIO_ErrorAlForzarGrabarrFormulAntesEnvio);
                    FinProceso(2);
                    break;
            }

            // Vaciamos el directorio de Presentación
            foreach(String s in Directory.GetFiles (Globales.FormularioActual.Formulario.RutaDirectorioPresentacion))
            {
                // Only top-level files are removed, each one separately; a file that cannot be
                // deleted is skipped and the rest are still tried. A missing folder makes
                // Directory.GetFiles throw, and that exception reaches the handler in Main.
                try
                {
                    File.Delete(s);
                }
                catch (Exception)
                { 
                    // Silenciamos el error.
                }
            }
            
            // Code 1 here only reports that the fingerprint was already present in the PDF.
            if (informaInsercionHuella)
            {
                FinProceso(1);
            }
            else
            {
                FinProceso(0);
            }
        }


        // Establecer formato de decimales
        private static void EstablecerFormatoDecimales()
        {
            // A new CultureInfo built from the current culture's name has a writable NumberFormat,
            // so the separators can be changed on it.
            CultureInfo current = new CultureInfo(Thread.CurrentThread.CurrentCulture.Name);

            // With both changes, 1234567.5 formats as 1.234.567,5. The culture is assigned back to
            // the thread only when a separator actually differs.
            if (current.NumberFormat.NumberDecimalSeparator != ",")
            {
                current.NumberFormat.NumberDecimalSeparator = ",";
                Thread.CurrentThread.CurrentCulture = current;
            }

            if (current.NumberFormat.NumberGroupSeparator != ".")
            {
                current.NumberFormat.NumberGroupSeparator = ".";
                Thread.CurrentThread.CurrentCulture = current;
            }
        }
    }
}
