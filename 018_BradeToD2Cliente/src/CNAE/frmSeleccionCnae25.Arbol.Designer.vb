Namespace CNAE
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccionCnae25
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccionCnae25))
      Me.treeCnaes = New System.Windows.Forms.TreeView
      Me.listaImagenes = New System.Windows.Forms.ImageList(Me.components)
      Me.Panel1 = New System.Windows.Forms.Panel
      Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
      Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
      Me.Panel2 = New System.Windows.Forms.Panel
      Me.lblUrl = New System.Windows.Forms.LinkLabel
      Me.txtCodigo = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
      Me.txtDescripcion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
      Me.lblInfo = New System.Windows.Forms.Label
      Me.Panel1.SuspendLayout()
      Me.Panel2.SuspendLayout()
      Me.SuspendLayout()
      '
      'treeCnaes
      '
      Me.treeCnaes.Dock = System.Windows.Forms.DockStyle.Fill
      Me.treeCnaes.ImageIndex = 0
      Me.treeCnaes.ImageList = Me.listaImagenes
      Me.treeCnaes.Location = New System.Drawing.Point(0, 106)
      Me.treeCnaes.Name = "treeCnaes"
      Me.treeCnaes.SelectedImageIndex = 0
      Me.treeCnaes.Size = New System.Drawing.Size(637, 291)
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
      Me.Panel1.Controls.Add(Me.btnAceptar)
      Me.Panel1.Controls.Add(Me.btnCancelar)
      Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.Panel1.Location = New System.Drawing.Point(0, 397)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(637, 40)
      Me.Panel1.TabIndex = 1
      '
      'btnAceptar
      '
      Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnAceptar.Location = New System.Drawing.Point(207, 7)
      Me.btnAceptar.Name = "btnAceptar"
      Me.btnAceptar.Size = New System.Drawing.Size(95, 27)
      Me.btnAceptar.TabIndex = 5
      Me.btnAceptar.Text = "Aceptar"
      Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
      '
      'btnCancelar
      '
      Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnCancelar.CausesValidation = False
      Me.btnCancelar.Location = New System.Drawing.Point(308, 7)
      Me.btnCancelar.Name = "btnCancelar"
      Me.btnCancelar.Size = New System.Drawing.Size(98, 27)
      Me.btnCancelar.TabIndex = 4
      Me.btnCancelar.Text = "Cancelar"
      Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
      '
      'Panel2
      '
      Me.Panel2.Controls.Add(Me.lblUrl)
      Me.Panel2.Controls.Add(Me.txtCodigo)
      Me.Panel2.Controls.Add(Me.txtDescripcion)
      Me.Panel2.Controls.Add(Me.lblInfo)
      Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
      Me.Panel2.Location = New System.Drawing.Point(0, 0)
      Me.Panel2.Name = "Panel2"
      Me.Panel2.Size = New System.Drawing.Size(637, 106)
      Me.Panel2.TabIndex = 2
      '
      'lblUrl
      '
      Me.lblUrl.AutoSize = True
      Me.lblUrl.Location = New System.Drawing.Point(12, 40)
      Me.lblUrl.Name = "lblUrl"
      Me.lblUrl.Size = New System.Drawing.Size(475, 13)
      Me.lblUrl.TabIndex = 9
      Me.lblUrl.TabStop = True
      Me.lblUrl.Text = "https://www.ine.es/daco/daco42/clasificaciones/cnae25/Correspondencia_CNAE09_CNAE" & _
          "25.xlsx"
      '
      'txtCodigo
      '
      Me.txtCodigo.Location = New System.Drawing.Point(15, 63)
      Me.txtCodigo.LongitudMaxima = 4
      Me.txtCodigo.Name = "txtCodigo"
      Me.txtCodigo.NombreCampo = "Código de CNAE"
      Me.txtCodigo.ReadOnly = True
      Me.txtCodigo.Size = New System.Drawing.Size(115, 35)
      Me.txtCodigo.TabIndex = 2
      Me.txtCodigo.TabStop = False
      Me.txtCodigo.Titulo = "Código de CNAE"
      '
      'txtDescripcion
      '
      Me.txtDescripcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.txtDescripcion.Location = New System.Drawing.Point(133, 63)
      Me.txtDescripcion.Name = "txtDescripcion"
      Me.txtDescripcion.NombreCampo = "Actividad principal"
      Me.txtDescripcion.Size = New System.Drawing.Size(492, 35)
      Me.txtDescripcion.TabIndex = 1
      Me.txtDescripcion.Titulo = "Actividad principal"
      '
      'lblInfo
      '
      Me.lblInfo.AutoSize = True
      Me.lblInfo.Location = New System.Drawing.Point(12, 9)
      Me.lblInfo.Name = "lblInfo"
      Me.lblInfo.Size = New System.Drawing.Size(509, 26)
      Me.lblInfo.TabIndex = 0
      Me.lblInfo.Text = "Código de actividad según la Nueva Clasificación Nacional de Actividades Económic" & _
          "as 2025 (CNAE 2025)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Puede consultar la tabla de" & _
          " conversión en el siguiente enlace:"
      '
      'frmSeleccionCnae25
      '
      Me.ClientSize = New System.Drawing.Size(637, 437)
      Me.Controls.Add(Me.treeCnaes)
      Me.Controls.Add(Me.Panel2)
      Me.Controls.Add(Me.Panel1)
      Me.MinimizeBox = False
      Me.MinimumSize = New System.Drawing.Size(645, 467)
      Me.Name = "frmSeleccionCnae25"
      Me.ShowIcon = False
      Me.ShowInTaskbar = False
      Me.Text = "Clasificación Nacional de Actividades Económicas CNAE-09"
      Me.Panel1.ResumeLayout(False)
      Me.Panel2.ResumeLayout(False)
      Me.Panel2.PerformLayout()
      Me.ResumeLayout(False)

   End Sub
  Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
  Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
  Friend WithEvents treeCnaes As System.Windows.Forms.TreeView
  Friend WithEvents listaImagenes As System.Windows.Forms.ImageList
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents txtCodigo As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
  Friend WithEvents txtDescripcion As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
  Friend WithEvents lblUrl As System.Windows.Forms.LinkLabel
  Friend WithEvents lblInfo As System.Windows.Forms.Label
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Private components As System.ComponentModel.IContainer
End Class
End Namespace
