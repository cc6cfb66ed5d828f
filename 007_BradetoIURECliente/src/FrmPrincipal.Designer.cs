namespace Bradeto.IURE.Cliente
{
    partial class FrmPrincipal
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
            this.menuPrincipal = new System.Windows.Forms.MenuStrip();
            this.mnuFormulario = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGuardar = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuValidar = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuImprimir = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCerrar = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDocumentos = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEnvio = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGenerarHuella = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPresentar = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInfoEnvio = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAyuda = new System.Windows.Forms.ToolStripMenuItem();
            this.usrDepuracion1 = new Bradeto.IURE.Depuracion.Controles.usrDepuracion();
            this.menuPrincipal.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuPrincipal
            // 
            this.menuPrincipal.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.mnuFormulario, this.mnuDocumentos, this.mnuEnvio, this.mnuAyuda });
            this.menuPrincipal.Name = "menuPrincipal";
            this.mnuFormulario.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.mnuGuardar, this.mnuValidar, this.mnuImprimir, this.mnuCerrar });
            this.mnuFormulario.Text = "&Formulario";
            this.mnuGuardar.Text = "&Guardar";
            this.mnuGuardar.ShortcutKeys = System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.S;
            this.mnuGuardar.Click += new System.EventHandler(this.mnuGuardar_Click);
            this.mnuValidar.Text = "&Comprobar validaciones";
            this.mnuValidar.Click += new System.EventHandler(this.mnuValidar_Click);
            this.mnuImprimir.Text = "&Imprimir";
            this.mnuImprimir.Click += new System.EventHandler(this.mnuImprimir_Click);
            this.mnuCerrar.Text = "&Cerrar";
            this.mnuCerrar.Click += new System.EventHandler(this.mnuCerrar_Click);
            this.mnuDocumentos.Text = "&Documentos";
            this.mnuDocumentos.Click += new System.EventHandler(this.mnuDocumentos_Click);
            this.mnuEnvio.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.mnuGenerarHuella, this.mnuPresentar, this.mnuInfoEnvio });
            this.mnuEnvio.Text = "&Envío";
            this.mnuGenerarHuella.Text = "Generar &huella digital";
            this.mnuGenerarHuella.Click += new System.EventHandler(this.mnuGenerarHuella_Click);
            this.mnuPresentar.Text = "&Presentación telemática";
            this.mnuPresentar.Click += new System.EventHandler(this.mnuPresentar_Click);
            this.mnuInfoEnvio.Text = "&Información del último envío";
            this.mnuInfoEnvio.Click += new System.EventHandler(this.mnuInfoEnvio_Click);
            this.mnuAyuda.Text = "A&yuda";
            this.mnuAyuda.Click += new System.EventHandler(this.mnuAyuda_Click);
            // 
            // usrDepuracion1
            // 
            this.usrDepuracion1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.usrDepuracion1.Name = "usrDepuracion1";
            // 
            // FrmPrincipal
            // 
            this.ClientSize = new System.Drawing.Size(1000, 700);
            this.Controls.Add(this.usrDepuracion1);
            this.Controls.Add(this.menuPrincipal);
            this.MainMenuStrip = this.menuPrincipal;
            this.Name = "FrmPrincipal";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "IURE";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FrmPrincipal_FormClosing);
            this.Load += new System.EventHandler(this.FrmPrincipal_Load);
            this.menuPrincipal.ResumeLayout(false);
            this.menuPrincipal.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.MenuStrip menuPrincipal;
        private System.Windows.Forms.ToolStripMenuItem mnuFormulario;
        internal System.Windows.Forms.ToolStripMenuItem mnuGuardar;
        internal System.Windows.Forms.ToolStripMenuItem mnuValidar;
        internal System.Windows.Forms.ToolStripMenuItem mnuImprimir;
        internal System.Windows.Forms.ToolStripMenuItem mnuCerrar;
        internal System.Windows.Forms.ToolStripMenuItem mnuDocumentos;
        private System.Windows.Forms.ToolStripMenuItem mnuEnvio;
        internal System.Windows.Forms.ToolStripMenuItem mnuGenerarHuella;
        internal System.Windows.Forms.ToolStripMenuItem mnuPresentar;
        internal System.Windows.Forms.ToolStripMenuItem mnuInfoEnvio;
        internal System.Windows.Forms.ToolStripMenuItem mnuAyuda;
        private Bradeto.IURE.Depuracion.Controles.usrDepuracion usrDepuracion1;
    }
}
