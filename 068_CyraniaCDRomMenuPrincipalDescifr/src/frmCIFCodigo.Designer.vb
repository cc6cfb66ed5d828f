<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCIFCodigo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCIFCodigo))
        Me.btnSiguiente = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.txtCIF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.txtCodigo = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Etiqueta1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSiguiente
        '
        Me.btnSiguiente.ImageIndex = 1
        Me.btnSiguiente.ImageList = Me.ImageList1
        Me.btnSiguiente.Location = New System.Drawing.Point(371, 314)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(94, 28)
        Me.btnSiguiente.TabIndex = 3
        Me.btnSiguiente.Text = "Siguiente"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "anterior.ico")
        Me.ImageList1.Images.SetKeyName(1, "siguiente.ico")
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(12, 314)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(94, 28)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Volver
        '
        'txtCIF
        '
        Me.txtCIF.AnchoLabel = 65
        Me.txtCIF.BackColor = System.Drawing.Color.Transparent
        Me.txtCIF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCIF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCIF.FuenteTextoTitulo = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCIF.Location = New System.Drawing.Point(267, 71)
        Me.txtCIF.Name = "txtCIF"
        Me.txtCIF.NombreCampo = "CIF"
        Me.txtCIF.PosicionLabel = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.Posicion.Superior
        Me.txtCIF.Size = New System.Drawing.Size(252, 21)
        Me.txtCIF.TabIndex = 0
        Me.txtCIF.Titulo = "CIF"
        '
        'txtCodigo
        '
        Me.txtCodigo.AnchoLabel = 65
        Me.txtCodigo.BackColor = System.Drawing.Color.Transparent
        Me.txtCodigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodigo.FuenteTextoTitulo = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.Location = New System.Drawing.Point(267, 109)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.NombreCampo = "Código"
        Me.txtCodigo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCodigo.PosicionLabel = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.Posicion.Superior
        Me.txtCodigo.Size = New System.Drawing.Size(252, 21)
        Me.txtCodigo.TabIndex = 1
        Me.txtCodigo.Titulo = "Código"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = Global.Cyrania.CDRom.MenuPrincipal.DescifradoFicheros.Cliente.My.Resources.Resources.Descifrar
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(13, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(209, 164)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Etiqueta1
        '
        Me.Etiqueta1.BackColor = System.Drawing.Color.Transparent
        Me.Etiqueta1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta1.Location = New System.Drawing.Point(248, 15)
        Me.Etiqueta1.Name = "Etiqueta1"
        Me.Etiqueta1.Size = New System.Drawing.Size(314, 36)
        Me.Etiqueta1.TabIndex = 5
        Me.Etiqueta1.Text = "Por favor, introduzca la pareja de CIF-Código necesaria para descifrar el archivo" &
            " recibido"
        '
        'frmCIFCodigo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = Global.Cyrania.CDRom.MenuPrincipal.DescifradoFicheros.Cliente.My.Resources.Resources.Fondo_wizard
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(599, 351)
        Me.Controls.Add(Me.Etiqueta1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.txtCIF)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnSiguiente)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCIFCodigo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recepción de ficheros cifrados - Introducción de CIF-Código"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSiguiente As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents txtCIF As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents txtCodigo As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Etiqueta1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
