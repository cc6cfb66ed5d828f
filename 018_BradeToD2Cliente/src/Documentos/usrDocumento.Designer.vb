Namespace Documentos
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrDocumento
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.PanelContenedor = New System.Windows.Forms.Panel
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.lbTamaño = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.lblHayDocumento = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.lblTipoImagen = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.btnAdjuntar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnEditar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnDesasociar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.PanelContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelContenedor.Controls.Add(Me.lblTitulo)
        Me.PanelContenedor.Controls.Add(Me.lbTamaño)
        Me.PanelContenedor.Controls.Add(Me.lblHayDocumento)
        Me.PanelContenedor.Controls.Add(Me.lblTipoImagen)
        Me.PanelContenedor.Controls.Add(Me.btnAdjuntar)
        Me.PanelContenedor.Controls.Add(Me.btnEditar)
        Me.PanelContenedor.Controls.Add(Me.btnDesasociar)
        Me.PanelContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContenedor.Location = New System.Drawing.Point(4, 4)
        Me.PanelContenedor.Name = "PanelContenedor"
        Me.PanelContenedor.Size = New System.Drawing.Size(525, 32)
        Me.PanelContenedor.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(19, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(301, 30)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTamaño
        '
        Me.lbTamaño.Dock = System.Windows.Forms.DockStyle.Right
        Me.lbTamaño.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTamaño.Location = New System.Drawing.Point(320, 0)
        Me.lbTamaño.Name = "lbTamaño"
        Me.lbTamaño.Size = New System.Drawing.Size(74, 30)
        Me.lbTamaño.TabIndex = 6
        Me.lbTamaño.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHayDocumento
        '
        Me.lblHayDocumento.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblHayDocumento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHayDocumento.Location = New System.Drawing.Point(0, 0)
        Me.lblHayDocumento.Name = "lblHayDocumento"
        Me.lblHayDocumento.Size = New System.Drawing.Size(19, 30)
        Me.lblHayDocumento.TabIndex = 0
        '
        'lblTipoImagen
        '
        Me.lblTipoImagen.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTipoImagen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoImagen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTipoImagen.Location = New System.Drawing.Point(394, 0)
        Me.lblTipoImagen.Name = "lblTipoImagen"
        Me.lblTipoImagen.Size = New System.Drawing.Size(57, 30)
        Me.lblTipoImagen.TabIndex = 2
        Me.lblTipoImagen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdjuntar
        '
        Me.btnAdjuntar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAdjuntar.Location = New System.Drawing.Point(451, 0)
        Me.btnAdjuntar.MostrarTexto = False
        Me.btnAdjuntar.Name = "btnAdjuntar"
        Me.btnAdjuntar.Padding = New System.Windows.Forms.Padding(0, 4, 2, 4)
        Me.btnAdjuntar.Size = New System.Drawing.Size(24, 30)
        Me.btnAdjuntar.TabIndex = 3
        Me.btnAdjuntar.ToolTipTexto = "Adjuntar fichero"
        '
        'btnEditar
        '
        Me.btnEditar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEditar.Location = New System.Drawing.Point(475, 0)
        Me.btnEditar.MostrarTexto = False
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Padding = New System.Windows.Forms.Padding(0, 4, 2, 4)
        Me.btnEditar.Size = New System.Drawing.Size(24, 30)
        Me.btnEditar.TabIndex = 4
        Me.btnEditar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Editar
        Me.btnEditar.ToolTipTexto = "Visualizar o editar el fichero"
        '
        'btnDesasociar
        '
        Me.btnDesasociar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDesasociar.Location = New System.Drawing.Point(499, 0)
        Me.btnDesasociar.MostrarTexto = False
        Me.btnDesasociar.Name = "btnDesasociar"
        Me.btnDesasociar.Padding = New System.Windows.Forms.Padding(0, 4, 2, 4)
        Me.btnDesasociar.Size = New System.Drawing.Size(24, 30)
        Me.btnDesasociar.TabIndex = 5
        Me.btnDesasociar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Desasociar
        Me.btnDesasociar.ToolTipTexto = "Desasociar el fichero"
        '
        'usrDocumento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelContenedor)
        Me.Name = "usrDocumento"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.Size = New System.Drawing.Size(533, 40)
        Me.PanelContenedor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelContenedor As System.Windows.Forms.Panel
    Friend WithEvents btnAdjuntar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnEditar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnDesasociar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblTitulo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblTipoImagen As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblHayDocumento As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lbTamaño As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta

End Class
End Namespace
