Namespace Documentos
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGestionDocumentos
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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
        Me.pnlBotones = New System.Windows.Forms.Panel
        Me.btnCerrar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.lbTamaño = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabPageDocumentosTipados = New System.Windows.Forms.TabPage
        Me.tabPageOtrosDocumentos = New System.Windows.Forms.TabPage
        Me.lnkLbAgregarDocumento = New System.Windows.Forms.LinkLabel
        Me.lblTamañoESEF = New System.Windows.Forms.Label
        Me.pnlEtiquetas = New System.Windows.Forms.Panel
        Me.pnlDocESEF = New System.Windows.Forms.Panel
        Me.txtHuellaESEF = New System.Windows.Forms.TextBox
        Me.lblHuellaESEF = New System.Windows.Forms.Label
        Me.pnlBotones.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabPageOtrosDocumentos.SuspendLayout()
        Me.pnlEtiquetas.SuspendLayout()
        Me.pnlDocESEF.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCerrar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(4, 492)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.pnlBotones.Size = New System.Drawing.Size(404, 30)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCerrar
        '
        Me.btnCerrar.AutoSize = True
        Me.btnCerrar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCerrar.Location = New System.Drawing.Point(334, 4)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(66, 25)
        Me.btnCerrar.TabIndex = 2
        Me.btnCerrar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cerrar
        '
        'lbTamaño
        '
        Me.lbTamaño.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbTamaño.Location = New System.Drawing.Point(0, 4)
        Me.lbTamaño.Name = "lbTamaño"
        Me.lbTamaño.Size = New System.Drawing.Size(400, 32)
        Me.lbTamaño.TabIndex = 3
        Me.lbTamaño.Text = "El tamaño del conjunto de ficheros no debe superar los 10 MB"
        Me.lbTamaño.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabPageDocumentosTipados)
        Me.TabControl1.Controls.Add(Me.tabPageOtrosDocumentos)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(404, 363)
        Me.TabControl1.TabIndex = 21
        '
        'tabPageDocumentosTipados
        '
        Me.tabPageDocumentosTipados.BackColor = System.Drawing.SystemColors.Window
        Me.tabPageDocumentosTipados.Location = New System.Drawing.Point(4, 22)
        Me.tabPageDocumentosTipados.Name = "tabPageDocumentosTipados"
        Me.tabPageDocumentosTipados.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageDocumentosTipados.Size = New System.Drawing.Size(396, 337)
        Me.tabPageDocumentosTipados.TabIndex = 0
        Me.tabPageDocumentosTipados.Text = "Documentos clasificados"
        '
        'tabPageOtrosDocumentos
        '
        Me.tabPageOtrosDocumentos.AutoScroll = True
        Me.tabPageOtrosDocumentos.BackColor = System.Drawing.SystemColors.Window
        Me.tabPageOtrosDocumentos.Controls.Add(Me.lnkLbAgregarDocumento)
        Me.tabPageOtrosDocumentos.Location = New System.Drawing.Point(4, 22)
        Me.tabPageOtrosDocumentos.Name = "tabPageOtrosDocumentos"
        Me.tabPageOtrosDocumentos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageOtrosDocumentos.Size = New System.Drawing.Size(396, 337)
        Me.tabPageOtrosDocumentos.TabIndex = 1
        Me.tabPageOtrosDocumentos.Text = "Otros documentos"
        '
        'lnkLbAgregarDocumento
        '
        Me.lnkLbAgregarDocumento.Dock = System.Windows.Forms.DockStyle.Top
        Me.lnkLbAgregarDocumento.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkLbAgregarDocumento.Location = New System.Drawing.Point(3, 3)
        Me.lnkLbAgregarDocumento.Name = "lnkLbAgregarDocumento"
        Me.lnkLbAgregarDocumento.Padding = New System.Windows.Forms.Padding(5, 20, 0, 0)
        Me.lnkLbAgregarDocumento.Size = New System.Drawing.Size(390, 42)
        Me.lnkLbAgregarDocumento.TabIndex = 0
        Me.lnkLbAgregarDocumento.TabStop = True
        Me.lnkLbAgregarDocumento.Text = "Agregar documento..."
        '
        'lblTamañoESEF
        '
        Me.lblTamañoESEF.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTamañoESEF.Location = New System.Drawing.Point(0, 0)
        Me.lblTamañoESEF.Name = "lblTamañoESEF"
        Me.lblTamañoESEF.Size = New System.Drawing.Size(400, 32)
        Me.lblTamañoESEF.TabIndex = 4
        Me.lblTamañoESEF.Text = "El tamaño del documento ESEF no puede superar los 100MB"
        Me.lblTamañoESEF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlEtiquetas
        '
        Me.pnlEtiquetas.Controls.Add(Me.pnlDocESEF)
        Me.pnlEtiquetas.Controls.Add(Me.lbTamaño)
        Me.pnlEtiquetas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEtiquetas.Location = New System.Drawing.Point(4, 367)
        Me.pnlEtiquetas.Name = "pnlEtiquetas"
        Me.pnlEtiquetas.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.pnlEtiquetas.Size = New System.Drawing.Size(404, 125)
        Me.pnlEtiquetas.TabIndex = 22
        '
        'pnlDocESEF
        '
        Me.pnlDocESEF.Controls.Add(Me.txtHuellaESEF)
        Me.pnlDocESEF.Controls.Add(Me.lblHuellaESEF)
        Me.pnlDocESEF.Controls.Add(Me.lblTamañoESEF)
        Me.pnlDocESEF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDocESEF.Location = New System.Drawing.Point(0, 36)
        Me.pnlDocESEF.Name = "pnlDocESEF"
        Me.pnlDocESEF.Size = New System.Drawing.Size(400, 85)
        Me.pnlDocESEF.TabIndex = 7
        '
        'txtHuellaESEF
        '
        Me.txtHuellaESEF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHuellaESEF.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtHuellaESEF.Location = New System.Drawing.Point(0, 64)
        Me.txtHuellaESEF.Name = "txtHuellaESEF"
        Me.txtHuellaESEF.ReadOnly = True
        Me.txtHuellaESEF.Size = New System.Drawing.Size(400, 14)
        Me.txtHuellaESEF.TabIndex = 6
        Me.txtHuellaESEF.TabStop = False
        '
        'lblHuellaESEF
        '
        Me.lblHuellaESEF.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHuellaESEF.Location = New System.Drawing.Point(0, 32)
        Me.lblHuellaESEF.Name = "lblHuellaESEF"
        Me.lblHuellaESEF.Size = New System.Drawing.Size(400, 32)
        Me.lblHuellaESEF.TabIndex = 5
        Me.lblHuellaESEF.Text = "La huella digital (SHA256) del documento ESEF es: "
        Me.lblHuellaESEF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmGestionDocumentos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(412, 526)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlEtiquetas)
        Me.Controls.Add(Me.pnlBotones)
        Me.DeshabilitarCruz = True
        Me.MinimumSize = New System.Drawing.Size(411, 337)
        Me.Name = "frmGestionDocumentos"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gestión de documentos"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabPageOtrosDocumentos.ResumeLayout(False)
        Me.pnlEtiquetas.ResumeLayout(False)
        Me.pnlDocESEF.ResumeLayout(False)
        Me.pnlDocESEF.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCerrar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPageDocumentosTipados As System.Windows.Forms.TabPage
    Friend WithEvents tabPageOtrosDocumentos As System.Windows.Forms.TabPage
    Friend WithEvents lnkLbAgregarDocumento As System.Windows.Forms.LinkLabel
    Friend WithEvents lbTamaño As System.Windows.Forms.Label
    Friend WithEvents lblTamañoESEF As System.Windows.Forms.Label
    Friend WithEvents pnlEtiquetas As System.Windows.Forms.Panel
    Friend WithEvents txtHuellaESEF As System.Windows.Forms.TextBox
    Friend WithEvents lblHuellaESEF As System.Windows.Forms.Label
    Friend WithEvents pnlDocESEF As System.Windows.Forms.Panel
End Class
End Namespace
