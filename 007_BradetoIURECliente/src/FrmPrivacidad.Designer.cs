namespace Bradeto.IURE.Cliente
{
    partial class FrmPrivacidad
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
            this.lblPolPrivacidad = new System.Windows.Forms.Label();
            this.RadAceptoPrivacidad = new System.Windows.Forms.RadioButton();
            this.RadNoAceptoPrivacidad = new System.Windows.Forms.RadioButton();
            this.btnAceptar = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblPolPrivacidad
            // 
            this.lblPolPrivacidad.Location = new System.Drawing.Point(12, 12);
            this.lblPolPrivacidad.Name = "lblPolPrivacidad";
            this.lblPolPrivacidad.Size = new System.Drawing.Size(380, 53);
            this.lblPolPrivacidad.Text = "La utilización del servicio supone la aceptación de la política de privacidad de la Entidad Ejemplo.";
            // 
            // RadAceptoPrivacidad
            // 
            this.RadAceptoPrivacidad.AutoSize = true;
            this.RadAceptoPrivacidad.Location = new System.Drawing.Point(15, 70);
            this.RadAceptoPrivacidad.Name = "RadAceptoPrivacidad";
            this.RadAceptoPrivacidad.Text = "Acepto la política de privacidad.";
            this.RadAceptoPrivacidad.CheckedChanged += new System.EventHandler(this.Rad_CheckedChanged);
            // 
            // RadNoAceptoPrivacidad
            // 
            this.RadNoAceptoPrivacidad.AutoSize = true;
            this.RadNoAceptoPrivacidad.Location = new System.Drawing.Point(15, 95);
            this.RadNoAceptoPrivacidad.Name = "RadNoAceptoPrivacidad";
            this.RadNoAceptoPrivacidad.Text = "No acepto la política de privacidad.";
            this.RadNoAceptoPrivacidad.CheckedChanged += new System.EventHandler(this.Rad_CheckedChanged);
            // 
            // btnAceptar
            // 
            this.btnAceptar.Location = new System.Drawing.Point(300, 125);
            this.btnAceptar.Name = "btnAceptar";
            this.btnAceptar.Size = new System.Drawing.Size(90, 25);
            this.btnAceptar.Click += new System.EventHandler(this.btnAceptar_Click);
            // 
            // FrmPrivacidad
            // 
            this.ClientSize = new System.Drawing.Size(404, 162);
            this.Controls.Add(this.lblPolPrivacidad);
            this.Controls.Add(this.RadAceptoPrivacidad);
            this.Controls.Add(this.RadNoAceptoPrivacidad);
            this.Controls.Add(this.btnAceptar);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Name = "FrmPrivacidad";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "IURE - Política de privacidad";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal System.Windows.Forms.Label lblPolPrivacidad;
        internal System.Windows.Forms.RadioButton RadAceptoPrivacidad;
        internal System.Windows.Forms.RadioButton RadNoAceptoPrivacidad;
        internal System.Windows.Forms.Button btnAceptar;
    }
}
