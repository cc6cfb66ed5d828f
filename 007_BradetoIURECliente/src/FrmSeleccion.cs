/*
 * Lists the forms found in the working directory in a grid and lets the user create, open, import
 * or delete one, or check for a newer version. Each grid row keeps its Formulario in Tag, and the
 * open and delete actions read it back from the current row. Creating, opening and importing all
 * end in Seleccionar, which sets the shared Globales.FormularioActual and closes the modal dialog
 * with OK. Deleting asks for confirmation and then reloads the grid. The version check tries a
 * direct request first, then retries through the proxy from the application data, and stores the
 * result there.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using Bradeto.IURE.Cliente.LocalResources;
using Bradeto.IURE.Cliente.Properties;
using Bradeto.IURE.Depuracion.Formularios.Cache;
using Bradeto.IURE.Entidades;
using Bradeto.IURE.FormsVB.CreacionCuest;
using Bradeto.IURE.FormsVB.ImportacionCuest;
using Bradeto.IURE.Utiles;
using Galvelor.GARRATRA.Controles.GestorMensajes;

namespace Bradeto.IURE.Cliente
{
    /// <summary>
    /// Selección del trámit: los formularios del directorio de trabajo, y crear, abrir, importar o
    /// eliminar uno, o buscar una versión nueva. Al abrir, crear o importar un formulario, queda como
    /// Globales.FormularioActual y el diálogo devuelve OK.
    /// </summary>
    public partial class FrmSeleccion : Form
    {
        /// <summary>
        /// El formulario elegido viene de importar un ZIP.
        /// </summary>
        public bool EsImportacion { get; private set; }

        /// <summary>
        /// Set once in the constructor; listing, the name lists handed to the wizards and the new
        /// forms' location all use this path.
        /// </summary>
        public string DirectorioTrabajo { get; private set; }

        public FrmSeleccion()
        {
            InitializeComponent();
            DirectorioTrabajo = DatosAplicacion.GetRutaDirectorioTrabajoDefecto();
            // Created if missing, so the first listing works on an empty installation.
            if (!Directory.Exists(DirectorioTrabajo))
                Directory.CreateDirectory(DirectorioTrabajo);
            // Shows the full path even when the default path is relative.
            lblDirectorio.Text = string.Format(frmSeleccionRes.DirectorioTrabajo, Path.GetFullPath(DirectorioTrabajo));
            CargarFormularios();
        }

        private void CargarFormularios()
        {
            // Clearing first keeps the reload after a delete from duplicating rows.
            dgvFormularios.Rows.Clear();
            foreach (Formulario f in GestorFormularios.DameFormularios(DirectorioTrabajo))
            {
                // Values follow the column order: name, CIF, description, last write time of the
                // form's directory, and the type description indexed by the enum's integer value.
                int i = dgvFormularios.Rows.Add(f.Nombre, f.CIF, f.Descripcion, Directory.GetLastWriteTime(f.RutaDirectorio), Dominios.TipoFormulario.Descripciones[(int)f.Tipo]);
                dgvFormularios.Rows[i].Tag = f;
            }
        }

        private Formulario FormularioSeleccionado()
        {
            // CurrentRow is null when the grid has no rows, so callers do nothing.
            if (dgvFormularios.CurrentRow == null)
                return null;
            return (Formulario)dgvFormularios.CurrentRow.Tag;
        }

        /// <summary>
        /// Deja el formulario como el actual de la aplicación y cierra la selección.
        /// </summary>
        private void Seleccionar(FormularioDepuracion f, bool esImportacion)
        {
            // Set before DialogResult, because assigning DialogResult closes the modal form and
            // the caller then reads these values.
            EsImportacion = esImportacion;
            Globales.FormularioActual = f;
            DialogResult = DialogResult.OK;
        }

        private void btnNuevo_Click(object sender, EventArgs e)
        {
            using (frmWizardCreacionFormulario wizard = new frmWizardCreacionFormulario(GestorFormularios.DameNombresFormularios(DirectorioTrabajo), DirectorioTrabajo))
            {
                // Cancelling the wizard, or OK with no created form, leaves the selection dialog
                // open.
                if (wizard.ShowDialog(this) != DialogResult.OK || wizard.FormularioCreado == null)
                    return;
                FormularioDepuracion f = new FormularioDepuracion(wizard.FormularioCreado, true);
                GestorFormularios.Insertar(f);
                Seleccionar(f, false);
            }
        }

        private void btnAbrir_Click(object sender, EventArgs e)
        {
            Formulario seleccionado = FormularioSeleccionado();
            if (seleccionado == null)
                return;
            // Se vuelve a leer de disco, como al abrirlo desde el proceso por lotes.
            Formulario f = GestorFormularios.DameFormulario(seleccionado.RutaDirectorio);
            // Passed by ref to receive keys that were not imported; the list is not read
            // afterwards here.
            List<ClaveNoImportadaEnFV> noImportadas = new List<ClaveNoImportadaEnFV>();
            f.CargarFormulValor(false, ref noImportadas);
            Seleccionar(new FormularioDepuracion(f, true), false);
        }

        private void btnImportar_Click(object sender, EventArgs e)
        {
            using (FrmImportarDatos frm = new FrmImportarDatos(GestorFormularios.DameNombresFormularios(DirectorioTrabajo), DirectorioTrabajo))
            {
                if (frm.ShowDialog(this) != DialogResult.OK || frm.FormularioCreado == null)
                    return;
                // Only this path marks the selection as an import.
                Seleccionar(new FormularioDepuracion(frm.FormularioCreado, true), true);
            }
        }

        private void btnEliminar_Click(object sender, EventArgs e)
        {
            Formulario f = FormularioSeleccionado();
            if (f == null)
                return;
            // Any answer other than Si cancels the delete.
            if (Mensaje.MostrarPregunta("¿Desea eliminar el formulario " + f.Nombre + "?", Resources.Atencion, this) != Mensaje.Respuesta.Si)
                return;
            // Permission and I/O failures show different messages; other exceptions are not caught
            // here.
            try
            {
                GestorFormularios.Eliminar(f);
            }
            catch (UnauthorizedAccessException)
            {
                Mensaje.MostrarExclamacion(frmSeleccionRes.msgNoPermisosEliminar, Resources.Atencion, this);
            }
            catch (IOException)
            {
                Mensaje.MostrarExclamacion(frmSeleccionRes.msgNoSePuedeEliminar, Resources.Atencion, this);
            }
            // Reloads whether or not the delete succeeded, so the grid matches the disk.
            CargarFormularios();
        }

        /// <summary>
        /// Consulta la página de versiones (con el proxy de los datos de aplicación si sin él falla)
        /// y guarda la fecha y la versión consultadas.
        /// </summary>
        private void btnVerificar_Click(object sender, EventArgs e)
        {
            // The local version is the ProductVersion of this assembly's file.
            string versionLocal = System.Diagnostics.FileVersionInfo.GetVersionInfo(typeof(FrmSeleccion).Assembly.Location).ProductVersion;
            VersionApp ultima;
            // Saved so the finally block can restore the button after the temporary "checking"
            // text.
            string textoBoton = btnVerificar.Text;
            btnVerificar.Text = frmSeleccionRes.VerificandoActualizacion;
            Cursor = Cursors.WaitCursor;
            try
            {
                // Any failure of the direct request triggers the proxy retry; if that also throws,
                // the outer catch reports the error.
                try
                {
                    ultima = ControlVersiones.DameUltimaVersion(Settings.Default.urlVersionesHtml, versionLocal);
                }
                catch (Exception)
                {
                    // An empty PuertoProxy means port 80; "8080" gives 8080. A non-numeric value
                    // throws, and the outer catch handles it.
                    int puerto = 80;
                    if (Globales.DatosAplicacion.PuertoProxy != "") puerto = Convert.ToInt32(Globales.DatosAplicacion.PuertoProxy);
                    ultima = ControlVersiones.DameUltimaVersion(Settings.Default.urlVersionesHtml, versionLocal, Globales.DatosAplicacion.DireccionProxy, puerto, Globales.DatosAplicacion.UsuarioProxy, "");
                }
                // Reached only when one of the two attempts returned a version.
                Globales.DatosAplicacion.FechaUltimaComprobacion = DateTime.Now;
                Globales.DatosAplicacion.UltimaVersionWeb = ultima.Version;
            }
            catch (Exception)
            {
                Mensaje.MostrarExclamacion(Dominios.Errores.Descripciones[(int)Dominios.Errores.enumErrores.NoPosibleVerificarNuevaVersion], Resources.Atencion, this);
                // The finally block still runs before this return, so the cursor and button text
                // are restored.
                return;
            }
            finally
            {
                Cursor = Cursors.Default;
                btnVerificar.Text = textoBoton;
            }

            // With a current version only an information message is shown; otherwise the warning
            // adds the web version, "(obligatoria)" when required, and its comments.
            if (ControlVersiones.EsUltimaVersion(versionLocal, ultima.Version))
                Mensaje.MostrarInformacion("Dispone de la última versión del IURE (" + versionLocal + ").", frmSeleccionRes.VerificarActualizacion, this);
            else
                Mensaje.MostrarExclamacion(Dominios.Errores.Descripciones[(int)Dominios.Errores.enumErrores.NuevaVersion] + Environment.NewLine + "Versión " + ultima.Version +
                    (ultima.Obligatoria ? " (obligatoria)" : "") + ". " + ultima.Comentarios, frmSeleccionRes.VerificarActualizacion, this);
        }

        private void dgvFormularios_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // A RowIndex of -1 is the header row, so a double-click there opens nothing.
            if (e.RowIndex >= 0)
                btnAbrir_Click(sender, e);
        }
    }
}
