Namespace CNAE
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConversionCNAE09a25
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConversionCNAE09a25))
        Me.treeCnaes = New System.Windows.Forms.TreeView
        Me.listaImagenes = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblUrl = New System.Windows.Forms.LinkLabel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtDescripcion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.txtCodigo = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'treeCnaes
        '
        Me.treeCnaes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeCnaes.ImageIndex = 0
        Me.treeCnaes.ImageList = Me.listaImagenes
        Me.treeCnaes.Location = New System.Drawing.Point(3, 155)
        Me.treeCnaes.Name = "treeCnaes"
        Me.treeCnaes.SelectedImageIndex = 0
        Me.treeCnaes.Size = New System.Drawing.Size(631, 239)
        Me.treeCnaes.TabIndex = 0
        '
        'listaImagenes
        '
        Me.listaImagenes.ImageStream = CType(resources.GetObject("listaImagenes.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.listaImagenes.TransparentColor = System.Drawing.Color.Transparent
        Me.listaImagenes.Images.SetKeyName(0, "CarpetaAbierta.bmp")
        Me.listaImagenes.Images.SetKeyName(1, "SeleccionCnae.bmp")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Controls.Add(Me.btnAceptar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 394)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(631, 40)
        Me.Panel1.TabIndex = 1
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(308, 7)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(98, 27)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(207, 7)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(98, 27)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblUrl)
        Me.Panel2.Controls.Add(Me.lblInfo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel2.Size = New System.Drawing.Size(631, 98)
        Me.Panel2.TabIndex = 2
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUrl.Location = New System.Drawing.Point(3, 69)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Padding = New System.Windows.Forms.Padding(3)
        Me.lblUrl.Size = New System.Drawing.Size(481, 19)
        Me.lblUrl.TabIndex = 11
        Me.lblUrl.TabStop = True
        Me.lblUrl.Text = "https://www.ine.es/daco/daco42/clasificaciones/cnae25/Correspondencia_CNAE09_CNAE" & _
            "25.xlsx"
        '
        'lblInfo
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfo.Location = New System.Drawing.Point(3, 3)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.lblInfo.Size = New System.Drawing.Size(625, 66)
        Me.lblInfo.TabIndex = 10
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtDescripcion)
        Me.Panel3.Controls.Add(Me.txtCodigo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 101)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel3.Size = New System.Drawing.Size(631, 54)
        Me.Panel3.TabIndex = 3
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtDescripcion.Location = New System.Drawing.Point(118, 3)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.NombreCampo = "Actividad principal"
        Me.txtDescripcion.Padding = New System.Windows.Forms.Padding(3)
        Me.txtDescripcion.Size = New System.Drawing.Size(486, 41)
        Me.txtDescripcion.TabIndex = 1
        Me.txtDescripcion.Titulo = "Actividad principal"
        '
        'txtCodigo
        '
        Me.txtCodigo.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtCodigo.Location = New System.Drawing.Point(3, 3)
        Me.txtCodigo.LongitudMaxima = 4
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.NombreCampo = "Código de CNAE"
        Me.txtCodigo.Padding = New System.Windows.Forms.Padding(3)
        Me.txtCodigo.ReadOnly = True
        Me.txtCodigo.Size = New System.Drawing.Size(115, 41)
        Me.txtCodigo.TabIndex = 2
        Me.txtCodigo.TabStop = False
        Me.txtCodigo.Titulo = "Código de CNAE"
        '
        'frmConversionCNAE09a25
        '
        Me.ClientSize = New System.Drawing.Size(637, 437)
        Me.Controls.Add(Me.treeCnaes)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(645, 467)
        Me.Name = "frmConversionCNAE09a25"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Asociación de CNAE09 con CNAE25"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents treeCnaes As System.Windows.Forms.TreeView
    Friend WithEvents listaImagenes As System.Windows.Forms.ImageList
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtCodigo As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents txtDescripcion As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents lblUrl As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
End Namespace
