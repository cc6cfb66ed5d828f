namespace Bradeto.IURE.Cliente
{
    partial class FrmValidacion
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
                components.Dispose();
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.lvResultados = new System.Windows.Forms.ListView();
            this.btnAceptar = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lvResultados
            // 
            this.lvResultados.Columns.Add("Tipo", 70);
            this.lvResultados.Columns.Add("Código", 60);
            this.lvResultados.Columns.Add("Descripción", 440);
            this.lvResultados.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvResultados.FullRowSelect = true;
            this.lvResultados.Name = "lvResultados";
            this.lvResultados.View = System.Windows.Forms.View.Details;
            // 
            // btnAceptar
            // 
            this.btnAceptar.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnAceptar.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.btnAceptar.Name = "btnAceptar";
            this.btnAceptar.Text = "Aceptar";
            // 
            // FrmValidacion
            // 
            this.AcceptButton = this.btnAceptar;
            this.ClientSize = new System.Drawing.Size(584, 261);
            this.Controls.Add(this.lvResultados);
            this.Controls.Add(this.btnAceptar);
            this.Name = "FrmValidacion";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Validación del formulario";
            this.ResumeLayout(false);
        }

        internal System.Windows.Forms.ListView lvResultados;
        internal System.Windows.Forms.Button btnAceptar;
    }
}
