using System;
using System.Windows.Forms;
using Bradeto.IURE.Utiles;

namespace Bradeto.IURE.Cliente
{
    /// <summary>
    /// Resultado de la validación de un formulario: errores y avisos.
    /// </summary>
    public partial class FrmValidacion : Form
    {
        public FrmValidacion()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Valida el formulario y, si hay errores o avisos, los muestra. Devuelve si hay errores.
        /// </summary>
        public static bool Validar(FormularioDepuracion formulario)
        {
            bool hayErrores = formulario.Validar(false);
            if (formulario.ListaErrores.Count == 0 && formulario.ListaWarnings.Count == 0)
            {
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarInformacion("El formulario cumple todas las validaciones.", "Validación", null);
                return false;
            }
            using (FrmValidacion frm = new FrmValidacion())
            {
                foreach (Error err in formulario.ListaErrores)
                    frm.lvResultados.Items.Add(new ListViewItem(new string[] { "Error", err.Codigo.ToString(), err.Descripcion }));
                foreach (Warning warn in formulario.ListaWarnings)
                    frm.lvResultados.Items.Add(new ListViewItem(new string[] { "Aviso", warn.Codigo.ToString(), warn.Descripcion }));
                frm.ShowDialog();
            }
            return hayErrores;
        }
    }
}
