/*
 * Starts the Windows Forms client. It migrates user settings once, applies visual styles, culture
 * and number format, and asks for privacy acceptance before showing the form selection dialog.
 * After a selection the main window runs, and application data is saved when the selection step
 * ends. Errors raised during startup are shown through the message manager.
 */
using Bradeto.IURE.Cliente.Properties;
using Bradeto.IURE.Utiles;
using System;
using System.Threading;
using System.Windows.Forms;

namespace Bradeto.IURE.Cliente
{
    static class Program
    {
        /// <summary>
        /// El punto de entrada principal para la aplicación.
        /// </summary>
        [STAThread]
        static void Main()
        {
            try
            {
                //Primero upgradar las settings, usuario
                if (Settings.Default.UpgradarSettings)
                {
                    Settings.Default.Upgrade();
                    Settings.Default.UpgradarSettings = false;
                    Settings.Default.Save();
                }
                Application.EnableVisualStyles();
                Application.SetCompatibleTextRenderingDefault(false);

                EstablecerCultura(Settings.Default.Culture);
                // The decimal format is applied after the culture because it starts from whatever
                // culture is current at that point.
                EstablecerFormatoDecimales();

                // If privacy is declined, Main ends without opening any window.
                if (MostrarPrivacidad())
                {
                    MostrarSeleccion();
                    Settings.Default.Save();
                }
            }
            catch (Exception ex)
            {
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, null);
            }
        }


        static void MostrarSeleccion()
        {

            FrmSeleccion frm = new FrmSeleccion();
            try
            {
                // Application data and the main window are created before the dialog, because
                // assigning Globales.FormularioActual needs FormPrincipal.
                Globales.CargarDatosAplicacion();
                Globales.FormPrincipal = new FrmPrincipal();
                
                DialogResult r = frm.ShowDialog();

                if (r == DialogResult.OK)
                {
                    // Imported forms are validated before the main window opens.
                    if (frm.EsImportacion)
                        FrmValidacion.Validar(Globales.FormularioActual);
                    Application.Run(Globales.FormPrincipal);
                }
            }
            catch (UnauthorizedAccessException)
            {
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(Bradeto.IURE.Cliente.Properties.Resources.msgNoPermisosAbrirFomulario, Bradeto.IURE.Cliente.Properties.Resources.Atencion, null);
                // After a permission error or any other error, the user is told and the selection
                // dialog is shown again through recursion, which also creates a new FrmPrincipal.
                // When the nested call returns, this call still goes on to its own save step.
                MostrarSeleccion();
            }
            catch (Exception ex)
            {
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, null);
                MostrarSeleccion();
            }
            finally
            {
                // The dialog is disposed on every path, including after a nested retry.
                frm.Dispose();
            }
            try
            {
                Globales.GuardarDatosAplicacion();
            }
            catch (Exception ex){
                //Si falla, no ponemos nada en DatosAplicacion --> Mensaje de atencio que puede que se tengan que configurar de nou
                MessageBox.Show(ex.Message);
            }
        }

        static void EstablecerCultura(string culture)
        {
            // A null or empty culture, or one equal to the current UI culture tag, leaves the
            // thread unchanged. Otherwise, for example with "es-ES", both the formatting and UI
            // cultures are replaced. An unknown name throws, and Main catches it.
            if (culture == null)
                return;
            if (culture == Thread.CurrentThread.CurrentUICulture.IetfLanguageTag)
                return;
                if (!string.IsNullOrEmpty(culture))
            {
                System.Globalization.CultureInfo cultureInfo = new System.Globalization.CultureInfo(culture);
                Thread.CurrentThread.CurrentCulture = cultureInfo;
                Thread.CurrentThread.CurrentUICulture = cultureInfo;
            }
        }

        /// <summary>
        /// Establecemos el ThreadCurrentCulture por si mas adelante se vuelve a cambiar por algo raro
        /// </summary>
        static void EstablecerFormatoDecimales()
        {
            // A new CultureInfo is built from the name so that its NumberFormat can be edited. The
            // separators are then forced to a comma for decimals and a dot for groups, so 1234.5
            // formats as "1.234,5" whatever the culture.
            System.Globalization.CultureInfo cultureInfo = new System.Globalization.CultureInfo(Thread.CurrentThread.CurrentCulture.Name);
            if (cultureInfo.NumberFormat.NumberDecimalSeparator != ",")
            {
                cultureInfo.NumberFormat.NumberDecimalSeparator = ",";
                Thread.CurrentThread.CurrentCulture = cultureInfo;
            }
            if (cultureInfo.NumberFormat.NumberGroupSeparator != ".")
            {
                cultureInfo.NumberFormat.NumberGroupSeparator = ".";
                Thread.CurrentThread.CurrentCulture = cultureInfo;
            }
        }

        static bool MostrarPrivacidad()
        {
            // Once acceptance is saved, the dialog is never shown again. Cancelling returns false
            // and saves nothing.
            if (Settings.Default.AceptadaPrivacidad) return true;

            FrmPrivacidad frm = new FrmPrivacidad();
            if (frm.ShowDialog() == DialogResult.OK)
            {
                Settings.Default.AceptadaPrivacidad = true;
                Settings.Default.Save();
                return true;
            }
            return false;
        }
    }
}
