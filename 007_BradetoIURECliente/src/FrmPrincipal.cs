/*
 * Hosts the current form from Globales.FormularioActual in the docked debugging control and routes
 * each menu command to it. Nearly every handler runs its work through EjecutarAccion, which
 * reports any exception as an error message and keeps the window usable. Actual reads the global
 * value on each access, so every command acts on whatever form is current when it runs.
 * Fingerprint generation and submission share GeneracionEnvio, which checks two conditions before
 * saving and opening the send dialog. Closing the window offers to save pending changes.
 */
using System;
using System.Windows.Forms;
using Bradeto.IURE.Cliente.Properties;
using Bradeto.IURE.Depuracion.Controles;
using Bradeto.IURE.FormsVB;
using Bradeto.IURE.FormsVB.Documentos;
using Bradeto.IURE.FormsVB.GeneracionEnvio;
using Galvelor.GARRATRA.Controles.GestorMensajes;

namespace Bradeto.IURE.Cliente
{
    /// <summary>
    /// Ventana principal: el formulario actual (Globales.FormularioActual) en el control de
    /// depuración, y sus trabajos: validar, guardar, imprimir, documentos, huella digital,
    /// presentación telemática, información del último envío, ayuda y cerrar.
    /// </summary>
    public partial class FrmPrincipal : Form
    {
        public FrmPrincipal()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Control de depuración en que se edita el formulario actual.
        /// </summary>
        public usrDepuracion Depuracion
        {
            get { return usrDepuracion1; }
        }

        private static FormularioDepuracion Actual
        {
            get { return Globales.FormularioActual; }
        }

        /// <summary>
        /// The title is set only when a current form exists; otherwise the designer's plain "IURE"
        /// stays.
        /// </summary>
        private void FrmPrincipal_Load(object sender, EventArgs e)
        {
            if (Actual != null)
                Text = "IURE - " + Actual.Formulario.Nombre + " (" + Actual.Formulario.CIF + ")";
        }

        /// <summary>
        /// Exceptions are shown with this window as owner and are not rethrown, so the handler that
        /// called it returns normally.
        /// </summary>
        private void EjecutarAccion(Action accion)
        {
            try
            {
                accion();
            }
            catch (Exception ex)
            {
                Mensaje.MostrarError(ex, this);
            }
        }

        private void mnuValidar_Click(object sender, EventArgs e)
        {
            EjecutarAccion(() => FrmValidacion.Validar(Actual));
        }

        private void mnuGuardar_Click(object sender, EventArgs e)
        {
            EjecutarAccion(() => Actual.Guardar());
        }

        private void mnuImprimir_Click(object sender, EventArgs e)
        {
            EjecutarAccion(() => Actual.Imprimir(usrDepuracion.TipoDeImpresion.Todo, true));
        }

        private void mnuDocumentos_Click(object sender, EventArgs e)
        {
            EjecutarAccion(() =>
            {
                // The using block disposes the dialog once ShowDialog returns.
                using (frmGestionDocumentos frm = new frmGestionDocumentos(Actual.Formulario))
                    frm.ShowDialog(this);
            });
        }

        private void mnuGenerarHuella_Click(object sender, EventArgs e)
        {
            EjecutarAccion(() => GeneracionEnvio(FrmGeneracionEnvio.enumTipoEnvio.Generar));
        }

        private void mnuPresentar_Click(object sender, EventArgs e)
        {
            EjecutarAccion(() => GeneracionEnvio(FrmGeneracionEnvio.enumTipoEnvio.Enviar));
        }

        /// <summary>
        /// Antes se guarda el formulario y se comprueban los datos de titularidad real.
        /// </summary>
        private void GeneracionEnvio(FrmGeneracionEnvio.enumTipoEnvio tipo)
        {
            // SociedadDepositaIntervinienteSiMisma fills clave through ref, and it is used only in
            // the warning text.
            string clave = "";
            if (Actual.FechaCambioDatosTRSuperiorActual())
            {
                Mensaje.MostrarExclamacion("La fecha de cambio de los datos de titularidad real no puede ser posterior a la fecha actual.", Resources.Atencion, this);
                return;
            }
            // Either failed check returns before Guardar, so a rejected request saves nothing and
            // opens no dialog.
            if (Actual.SociedadDepositaIntervinienteSiMisma(ref clave))
            {
                Mensaje.MostrarExclamacion("La sociedad no puede declararse a sí misma como titular real (clave " + clave + ").", Resources.Atencion, this);
                return;
            }
            Actual.Guardar();
            // La presentación lleva la huella generada antes (Huella.txt).
            string huella = "", fechaHuella = "";
            // Only Enviar reads the stored fingerprint. Generar passes huella exactly as it was
            // initialised above.
            if (tipo == FrmGeneracionEnvio.enumTipoEnvio.Enviar)
                Actual.Formulario.ObtenerDatosHuella(ref huella, ref fechaHuella);
            // The test flag and the submission URL come from application settings, not from the
            // form.
            using (FrmGeneracionEnvio frm = new FrmGeneracionEnvio(Actual.Formulario, Depuracion, Settings.Default.PruebasEnvio, Settings.Default.urlPresentacion, tipo, huella))
                frm.ShowDialog(this);
        }

        private void mnuInfoEnvio_Click(object sender, EventArgs e)
        {
            EjecutarAccion(() =>
            {
                // ENVIO.XML se lee al cargar el formulario; tras un envío se vuelve a leer.
                Actual.Formulario.Cargar(Actual.Formulario.RutaDirectorio);
                // A null InfoEnvio after the reload means no send is recorded, so the method
                // returns before creating FrmInfoEnvio.
                if (Actual.Formulario.InfoEnvio == null)
                {
                    Mensaje.MostrarInformacion("El formulario no se ha enviado todavía.", "Información del último envío", this);
                    return;
                }
                using (FrmInfoEnvio frm = new FrmInfoEnvio(Actual.Formulario.InfoEnvio))
                    frm.ShowDialog(this);
            });
        }

        private void mnuAyuda_Click(object sender, EventArgs e)
        {
            EjecutarAccion(() => Help.ShowHelp(this, Globales.GetRutaFicheroAyuda()));
        }

        private void mnuCerrar_Click(object sender, EventArgs e)
        {
            // Close raises FormClosing, so the unsaved-changes prompt also runs when the user
            // closes from this menu.
            Close();
        }

        /// <summary>
        /// Con cambios sin guardar pregunta si se guardan; Cancelar deja la ventana abierta.
        /// </summary>
        private void FrmPrincipal_FormClosing(object sender, FormClosingEventArgs e)
        {
            // With no current form or no changes, the window closes without asking.
            if (Actual == null || !Actual.HayCambios())
                return;
            // Si is the default answer. Si saves, No closes without saving, and any other answer
            // cancels closing. If the save throws, EjecutarAccion shows the error and e.Cancel is
            // left unchanged.
            Mensaje.Respuesta r = Mensaje.MostrarPregunta("¿Desea guardar los cambios del formulario?", Resources.Atencion, Mensaje.Respuesta.Si, true, this);
            if (r == Mensaje.Respuesta.Si)
                EjecutarAccion(() => Actual.Guardar());
            else if (r != Mensaje.Respuesta.No)
                e.Cancel = true;
        }
    }
}
