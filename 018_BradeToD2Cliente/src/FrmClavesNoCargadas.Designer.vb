<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClavesNoCargadas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        DataGridView1 = New System.Windows.Forms.DataGridView()
        btnCerrar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        pnlBotones = New System.Windows.Forms.Panel()
        Panel1 = New System.Windows.Forms.Panel()
        Label1 = New System.Windows.Forms.Label()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        pnlBotones.SuspendLayout()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.Location = New System.Drawing.Point(8, 48)
        DataGridView1.MultiSelect = False
        DataGridView1.Name = "DataGridView1"
        DataGridView1.ReadOnly = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.Size = New System.Drawing.Size(659, 289)
        DataGridView1.TabIndex = 0
        ' 
        ' btnCerrar
        ' 
        btnCerrar.AutoSize = True
        btnCerrar.Dock = DockStyle.Right
        btnCerrar.Location = New System.Drawing.Point(593, 0)
        btnCerrar.Name = "btnCerrar"
        btnCerrar.Padding = New Padding(0, 8, 0, 0)
        btnCerrar.Size = New System.Drawing.Size(66, 33)
        btnCerrar.TabIndex = 2
        btnCerrar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cerrar
        ' 
        ' pnlBotones
        ' 
        pnlBotones.Controls.Add(btnCerrar)
        pnlBotones.Dock = DockStyle.Bottom
        pnlBotones.Location = New System.Drawing.Point(8, 337)
        pnlBotones.Name = "pnlBotones"
        pnlBotones.Size = New System.Drawing.Size(659, 34)
        pnlBotones.TabIndex = 6
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(Label1)
        Panel1.Dock = DockStyle.Top
        Panel1.Location = New System.Drawing.Point(8, 8)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(659, 40)
        Panel1.TabIndex = 7
        ' 
        ' Label1
        ' 
        Label1.Dock = DockStyle.Top
        Label1.Location = New System.Drawing.Point(0, 0)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(659, 26)
        Label1.TabIndex = 0
        Label1.Text = "A continuación se muestran las claves que no se han podido cargar durante la importación del formulario:"
        ' 
        ' FrmClavesNoCargadas
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(675, 379)
        Controls.Add(DataGridView1)
        Controls.Add(pnlBotones)
        Controls.Add(Panel1)
        Name = "FrmClavesNoCargadas"
        Padding = New Padding(8)
        Text = "Claves no cargadas"
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        pnlBotones.ResumeLayout(False)
        pnlBotones.PerformLayout()
        Panel1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnCerrar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlBotones As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
End Class
