<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccion
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCarpeta = New System.Windows.Forms.Label
        Me.lvDepositos = New System.Windows.Forms.ListView
        Me.colNombre = New System.Windows.Forms.ColumnHeader
        Me.colCIF = New System.Windows.Forms.ColumnHeader
        Me.colDescripcion = New System.Windows.Forms.ColumnHeader
        Me.colEjercicio = New System.Windows.Forms.ColumnHeader
        Me.colTipo = New System.Windows.Forms.ColumnHeader
        Me.pnlBotones = New System.Windows.Forms.FlowLayoutPanel
        Me.btnAbrir = New System.Windows.Forms.Button
        Me.btnNuevo = New System.Windows.Forms.Button
        Me.btnImportar = New System.Windows.Forms.Button
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.btnCarpeta = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCarpeta
        '
        Me.lblCarpeta.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCarpeta.Name = "lblCarpeta"
        Me.lblCarpeta.Size = New System.Drawing.Size(640, 24)
        Me.lblCarpeta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvDepositos
        '
        Me.lvDepositos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNombre, Me.colCIF, Me.colDescripcion, Me.colEjercicio, Me.colTipo})
        Me.lvDepositos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDepositos.FullRowSelect = True
        Me.lvDepositos.HideSelection = False
        Me.lvDepositos.MultiSelect = False
        Me.lvDepositos.Name = "lvDepositos"
        Me.lvDepositos.TabIndex = 0
        Me.lvDepositos.View = System.Windows.Forms.View.Details
        Me.colNombre.Text = "Nombre"
        Me.colNombre.Width = 140
        Me.colCIF.Text = "CIF"
        Me.colCIF.Width = 90
        Me.colDescripcion.Text = "Descripción"
        Me.colDescripcion.Width = 220
        Me.colEjercicio.Text = "Ejercicio"
        Me.colEjercicio.Width = 60
        Me.colTipo.Text = "Tipo"
        Me.colTipo.Width = 120
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAbrir)
        Me.pnlBotones.Controls.Add(Me.btnNuevo)
        Me.pnlBotones.Controls.Add(Me.btnImportar)
        Me.pnlBotones.Controls.Add(Me.btnBorrar)
        Me.pnlBotones.Controls.Add(Me.btnCarpeta)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(640, 34)
        Me.btnAbrir.Name = "btnAbrir"
        Me.btnAbrir.Size = New System.Drawing.Size(95, 27)
        Me.btnAbrir.Text = "Abrir"
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(95, 27)
        Me.btnNuevo.Text = "Nuevo..."
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(95, 27)
        Me.btnImportar.Text = "Importar..."
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(95, 27)
        Me.btnBorrar.Text = "Borrar"
        Me.btnCarpeta.Name = "btnCarpeta"
        Me.btnCarpeta.Size = New System.Drawing.Size(120, 27)
        Me.btnCarpeta.Text = "Carpeta de trabajo..."
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(95, 27)
        Me.btnCancelar.Text = "Cancelar"
        '
        'frmSeleccion
        '
        Me.ClientSize = New System.Drawing.Size(640, 360)
        Me.Controls.Add(Me.lvDepositos)
        Me.Controls.Add(Me.lblCarpeta)
        Me.Controls.Add(Me.pnlBotones)
        Me.MinimizeBox = False
        Me.Name = "frmSeleccion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlBotones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCarpeta As System.Windows.Forms.Label
    Friend WithEvents lvDepositos As System.Windows.Forms.ListView
    Friend WithEvents colNombre As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCIF As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDescripcion As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEjercicio As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTipo As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlBotones As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnAbrir As System.Windows.Forms.Button
    Friend WithEvents btnNuevo As System.Windows.Forms.Button
    Friend WithEvents btnImportar As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnCarpeta As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

End Class
