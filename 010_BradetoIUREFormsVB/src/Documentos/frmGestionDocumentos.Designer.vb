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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGestionDocumentos))
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnCerrar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lbTamaño = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabPageDocumentosTipados = New System.Windows.Forms.TabPage()
        Me.tabPageOtrosDocumentos = New System.Windows.Forms.TabPage()
        Me.lnkLbAgregarDocumento = New System.Windows.Forms.LinkLabel()
        Me.pnlBotones.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabPageOtrosDocumentos.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCerrar)
        Me.pnlBotones.Controls.Add(Me.lbTamaño)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(7, 529)
        Me.pnlBotones.Margin = New System.Windows.Forms.Padding(5)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(0, 7, 7, 7)
        Me.pnlBotones.Size = New System.Drawing.Size(673, 71)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCerrar
        '
        Me.btnCerrar.AutoSize = True
        Me.btnCerrar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCerrar.Location = New System.Drawing.Point(573, 7)
        Me.btnCerrar.Margin = New System.Windows.Forms.Padding(5)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(93, 36)
        Me.btnCerrar.TabIndex = 2
        Me.btnCerrar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'lbTamaño
        '
        Me.lbTamaño.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbTamaño.Location = New System.Drawing.Point(0, 7)
        Me.lbTamaño.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbTamaño.Name = "lbTamaño"
        Me.lbTamaño.Size = New System.Drawing.Size(547, 57)
        Me.lbTamaño.TabIndex = 3
        Me.lbTamaño.Text = "El tamaño del conjunto de ficheros no debe superar los 10 Megabytes."
        Me.lbTamaño.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabPageDocumentosTipados)
        Me.TabControl1.Controls.Add(Me.tabPageOtrosDocumentos)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(7, 7)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(673, 522)
        Me.TabControl1.TabIndex = 21
        '
        'tabPageDocumentosTipados
        '
        Me.tabPageDocumentosTipados.BackColor = System.Drawing.SystemColors.Window
        Me.tabPageDocumentosTipados.Location = New System.Drawing.Point(4, 32)
        Me.tabPageDocumentosTipados.Margin = New System.Windows.Forms.Padding(5)
        Me.tabPageDocumentosTipados.Name = "tabPageDocumentosTipados"
        Me.tabPageDocumentosTipados.Padding = New System.Windows.Forms.Padding(5)
        Me.tabPageDocumentosTipados.Size = New System.Drawing.Size(665, 486)
        Me.tabPageDocumentosTipados.TabIndex = 0
        Me.tabPageDocumentosTipados.Text = "Documentos clasificados"
        '
        'tabPageOtrosDocumentos
        '
        Me.tabPageOtrosDocumentos.AutoScroll = True
        Me.tabPageOtrosDocumentos.BackColor = System.Drawing.SystemColors.Window
        Me.tabPageOtrosDocumentos.Controls.Add(Me.lnkLbAgregarDocumento)
        Me.tabPageOtrosDocumentos.Location = New System.Drawing.Point(4, 32)
        Me.tabPageOtrosDocumentos.Margin = New System.Windows.Forms.Padding(5)
        Me.tabPageOtrosDocumentos.Name = "tabPageOtrosDocumentos"
        Me.tabPageOtrosDocumentos.Padding = New System.Windows.Forms.Padding(5)
        Me.tabPageOtrosDocumentos.Size = New System.Drawing.Size(665, 486)
        Me.tabPageOtrosDocumentos.TabIndex = 1
        Me.tabPageOtrosDocumentos.Text = "Otros documentos"
        '
        'lnkLbAgregarDocumento
        '
        Me.lnkLbAgregarDocumento.Dock = System.Windows.Forms.DockStyle.Top
        Me.lnkLbAgregarDocumento.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkLbAgregarDocumento.Location = New System.Drawing.Point(5, 5)
        Me.lnkLbAgregarDocumento.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lnkLbAgregarDocumento.Name = "lnkLbAgregarDocumento"
        Me.lnkLbAgregarDocumento.Size = New System.Drawing.Size(655, 74)
        Me.lnkLbAgregarDocumento.TabIndex = 0
        Me.lnkLbAgregarDocumento.TabStop = True
        Me.lnkLbAgregarDocumento.Text = "Agregar documento..."
        '
        'frmGestionDocumentos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(687, 607)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlBotones)
        Me.DeshabilitarCruz = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MinimumSize = New System.Drawing.Size(684, 605)
        Me.Name = "frmGestionDocumentos"
        Me.Padding = New System.Windows.Forms.Padding(7)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gestión de documentos"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabPageOtrosDocumentos.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCerrar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPageDocumentosTipados As System.Windows.Forms.TabPage
    Friend WithEvents tabPageOtrosDocumentos As System.Windows.Forms.TabPage
    Friend WithEvents lnkLbAgregarDocumento As System.Windows.Forms.LinkLabel
    Friend WithEvents lbTamaño As System.Windows.Forms.Label
End Class
End Namespace
