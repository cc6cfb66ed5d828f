using System;
using System.Windows.Forms;

namespace Bradeto.IURE.Cliente
{
    /// <summary>
    /// Aceptación de la política de privacidad, al arrancar mientras no se haya aceptado.
    /// </summary>
    public partial class FrmPrivacidad : Form
    {
        public FrmPrivacidad()
        {
            InitializeComponent();
            TextoBoton();
        }

        /// <summary>
        /// Sin elección el botón está desactivado; si no se acepta, dice "Salir".
        /// </summary>
        private void TextoBoton()
        {
            btnAceptar.Enabled = RadAceptoPrivacidad.Checked || RadNoAceptoPrivacidad.Checked;
            btnAceptar.Text = RadNoAceptoPrivacidad.Checked ? "Salir" : "Aceptar";
        }

        private void Rad_CheckedChanged(object sender, EventArgs e)
        {
            TextoBoton();
        }

        private void btnAceptar_Click(object sender, EventArgs e)
        {
            DialogResult = RadAceptoPrivacidad.Checked ? DialogResult.OK : DialogResult.Cancel;
        }
    }
}
