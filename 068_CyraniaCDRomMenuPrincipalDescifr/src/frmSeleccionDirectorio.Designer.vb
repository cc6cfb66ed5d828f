<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccionDirectorio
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccionDirectorio))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.txtDirectorioDestino = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Etiqueta1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.btnAnterior = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnSeleccionFichero = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnFinalizar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'txtDirectorioDestino
        '
        Me.txtDirectorioDestino.AnchoLabel = 0
        Me.txtDirectorioDestino.BackColor = System.Drawing.Color.Transparent
        Me.txtDirectorioDestino.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDirectorioDestino.FuenteTextoTitulo = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirectorioDestino.Location = New System.Drawing.Point(242, 63)
        Me.txtDirectorioDestino.MostrarErrorProvider = False
        Me.txtDirectorioDestino.Name = "txtDirectorioDestino"
        Me.txtDirectorioDestino.PosicionLabel = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.Posicion.SinDefinir
        Me.txtDirectorioDestino.Size = New System.Drawing.Size(299, 21)
        Me.txtDirectorioDestino.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Descifrar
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
        Me.Etiqueta1.Text = "Seleccione el directorio destino donde se descifrará el contenido del fichero esp" & _
            "ecificado"
        '
        'btnAnterior
        '
        Me.btnAnterior.ImageList = Me.ImageList1
        Me.btnAnterior.Location = New System.Drawing.Point(238, 314)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Size = New System.Drawing.Size(94, 28)
        Me.btnAnterior.TabIndex = 3
        Me.btnAnterior.Text = "Anterior"
        '
        'btnSeleccionFichero
        '
        Me.btnSeleccionFichero.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSeleccionFichero.Location = New System.Drawing.Point(548, 62)
        Me.btnSeleccionFichero.Name = "btnSeleccionFichero"
        Me.btnSeleccionFichero.Size = New System.Drawing.Size(35, 24)
        Me.btnSeleccionFichero.TabIndex = 1
        Me.btnSeleccionFichero.Text = "..."
        '
        'btnFinalizar
        '
        Me.btnFinalizar.ImageIndex = 1
        Me.btnFinalizar.ImageList = Me.ImageList1
        Me.btnFinalizar.Location = New System.Drawing.Point(488, 314)
        Me.btnFinalizar.Name = "btnFinalizar"
        Me.btnFinalizar.Size = New System.Drawing.Size(94, 28)
        Me.btnFinalizar.TabIndex = 6
        Me.btnFinalizar.Text = "Finalizar"
        Me.btnFinalizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'frmSeleccionDirectorio
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = My.Resources.Resources.Fondo_wizard
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(599, 351)
        Me.Controls.Add(Me.btnFinalizar)
        Me.Controls.Add(Me.btnSeleccionFichero)
        Me.Controls.Add(Me.btnAnterior)
        Me.Controls.Add(Me.Etiqueta1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtDirectorioDestino)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeleccionDirectorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recepción de ficheros cifrados - Selección de directorio"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents txtDirectorioDestino As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Etiqueta1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnAnterior As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnSeleccionFichero As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnFinalizar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
