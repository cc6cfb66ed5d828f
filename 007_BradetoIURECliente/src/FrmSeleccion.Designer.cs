using Bradeto.IURE.Cliente.LocalResources;

namespace Bradeto.IURE.Cliente
{
    partial class FrmSeleccion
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
            this.lblTitulo = new System.Windows.Forms.Label();
            this.lblDirectorio = new System.Windows.Forms.Label();
            this.dgvFormularios = new System.Windows.Forms.DataGridView();
            this.colNombre = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCIF = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDescripcion = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFecha = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colTipo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlBotones = new System.Windows.Forms.FlowLayoutPanel();
            this.btnNuevo = new System.Windows.Forms.Button();
            this.btnAbrir = new System.Windows.Forms.Button();
            this.btnImportar = new System.Windows.Forms.Button();
            this.btnEliminar = new System.Windows.Forms.Button();
            this.btnVerificar = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.dgvFormularios)).BeginInit();
            this.pnlBotones.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblTitulo
            // 
            this.lblTitulo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTitulo.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold);
            this.lblTitulo.Name = "lblTitulo";
            this.lblTitulo.Size = new System.Drawing.Size(680, 24);
            this.lblTitulo.Text = frmSeleccionRes.RejillaTitulo;
            // 
            // lblDirectorio
            // 
            this.lblDirectorio.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDirectorio.Name = "lblDirectorio";
            this.lblDirectorio.Size = new System.Drawing.Size(680, 20);
            // 
            // dgvFormularios
            // 
            this.dgvFormularios.AllowUserToAddRows = false;
            this.dgvFormularios.AllowUserToDeleteRows = false;
            this.dgvFormularios.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvFormularios.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { this.colNombre, this.colCIF, this.colDescripcion, this.colFecha, this.colTipo });
            this.dgvFormularios.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvFormularios.MultiSelect = false;
            this.dgvFormularios.Name = "dgvFormularios";
            this.dgvFormularios.ReadOnly = true;
            this.dgvFormularios.RowHeadersVisible = false;
            this.dgvFormularios.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvFormularios.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvFormularios_CellDoubleClick);
            this.colNombre.HeaderText = frmSeleccionRes.RejillaColNombre;
            this.colNombre.Name = "colNombre";
            this.colCIF.HeaderText = frmSeleccionRes.RejillaColCIF;
            this.colCIF.Name = "colCIF";
            this.colDescripcion.HeaderText = frmSeleccionRes.RejillaColDescripcion;
            this.colDescripcion.Name = "colDescripcion";
            this.colFecha.HeaderText = frmSeleccionRes.RejillaColFecha;
            this.colFecha.Name = "colFecha";
            this.colTipo.HeaderText = frmSeleccionRes.RejillaColTipo;
            this.colTipo.Name = "colTipo";
            // 
            // pnlBotones
            // 
            this.pnlBotones.Controls.Add(this.btnNuevo);
            this.pnlBotones.Controls.Add(this.btnAbrir);
            this.pnlBotones.Controls.Add(this.btnImportar);
            this.pnlBotones.Controls.Add(this.btnEliminar);
            this.pnlBotones.Controls.Add(this.btnVerificar);
            this.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlBotones.Name = "pnlBotones";
            this.pnlBotones.Size = new System.Drawing.Size(680, 34);
            this.btnNuevo.Name = "btnNuevo";
            this.btnNuevo.Size = new System.Drawing.Size(100, 25);
            this.btnNuevo.Text = frmSeleccionRes.Nuevo;
            this.btnNuevo.Click += new System.EventHandler(this.btnNuevo_Click);
            this.btnAbrir.Name = "btnAbrir";
            this.btnAbrir.Size = new System.Drawing.Size(100, 25);
            this.btnAbrir.Text = frmSeleccionRes.Abrir;
            this.btnAbrir.Click += new System.EventHandler(this.btnAbrir_Click);
            this.btnImportar.Name = "btnImportar";
            this.btnImportar.Size = new System.Drawing.Size(100, 25);
            this.btnImportar.Text = frmSeleccionRes.Importar;
            this.btnImportar.Click += new System.EventHandler(this.btnImportar_Click);
            this.btnEliminar.Name = "btnEliminar";
            this.btnEliminar.Size = new System.Drawing.Size(100, 25);
            this.btnEliminar.Text = frmSeleccionRes.Eliminar;
            this.btnEliminar.Click += new System.EventHandler(this.btnEliminar_Click);
            this.btnVerificar.Name = "btnVerificar";
            this.btnVerificar.Size = new System.Drawing.Size(160, 25);
            this.btnVerificar.Text = frmSeleccionRes.VerificarActualizacion;
            this.btnVerificar.Click += new System.EventHandler(this.btnVerificar_Click);
            // 
            // FrmSeleccion
            // 
            this.ClientSize = new System.Drawing.Size(680, 360);
            this.Controls.Add(this.dgvFormularios);
            this.Controls.Add(this.lblDirectorio);
            this.Controls.Add(this.lblTitulo);
            this.Controls.Add(this.pnlBotones);
            this.Name = "FrmSeleccion";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = frmSeleccionRes.Titulo;
            ((System.ComponentModel.ISupportInitialize)(this.dgvFormularios)).EndInit();
            this.pnlBotones.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        internal System.Windows.Forms.Label lblTitulo;
        internal System.Windows.Forms.Label lblDirectorio;
        internal System.Windows.Forms.DataGridView dgvFormularios;
        private System.Windows.Forms.DataGridViewTextBoxColumn colNombre;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCIF;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDescripcion;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFecha;
        private System.Windows.Forms.DataGridViewTextBoxColumn colTipo;
        private System.Windows.Forms.FlowLayoutPanel pnlBotones;
        internal System.Windows.Forms.Button btnNuevo;
        internal System.Windows.Forms.Button btnAbrir;
        internal System.Windows.Forms.Button btnImportar;
        internal System.Windows.Forms.Button btnEliminar;
        internal System.Windows.Forms.Button btnVerificar;
    }
}
