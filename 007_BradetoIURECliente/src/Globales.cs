/*
 * Holds application-wide static state: the main window, the form being debugged, and access to the
 * saved application data in Utiles.DatosAplicacion.
 */
using Bradeto.IURE.Utiles;
using System.IO;


namespace Bradeto.IURE.Cliente
{
    public class Globales
    {
        public static FrmPrincipal FormPrincipal { get; set; }

        private static FormularioDepuracion mFormularioActual;
        public static FormularioDepuracion FormularioActual
        {
            get
            {
                return mFormularioActual;
            }
            set
            {
                mFormularioActual = value;
                // A non-null form is prepared against FormPrincipal.Depuracion, so FormPrincipal
                // must be assigned before this setter runs. Setting null only clears the field.
                if (value != null)
                {
                    value.PrepararDepuracion(FormPrincipal.Depuracion, value.Modificable);

                    // Las carpetas TMP, con las que se trabaja, parten de los documentos guardados.
                    value.Formulario.CopiaDocsDefinitivoATmp();
                }
            }
        }

        public static void CargarDatosAplicacion()
        {
            Utiles.DatosAplicacion.Cargar();

        }
        public static dsDatosAplicacion.DatosRow DatosAplicacion { get { return Utiles.DatosAplicacion.Dato; } }

        public static void GuardarDatosAplicacion()
        {
            Utiles.DatosAplicacion.Guardar();
        }



        public static string GetRutaFicheroAyuda()
        {
            // The help file is looked for in the current working directory, which is not
            // necessarily the executable's folder.
            return Path.Combine(Directory.GetCurrentDirectory(), "IURE.chm");
        }
    }
   
}
