Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.TextBoxes
Namespace Documentos
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrDocumento
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrDocumento))
        Me.PanelContenedor = New System.Windows.Forms.Panel()
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lbTamaño = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblHayDocumento = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblTipoImagen = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnAdjuntar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnEditar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnDesasociar = New Galvelor.GARRATRA.Controles.Botones.Boton()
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
        Me.PanelContenedor.Location = New System.Drawing.Point(7, 7)
        Me.PanelContenedor.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PanelContenedor.Name = "PanelContenedor"
        Me.PanelContenedor.Size = New System.Drawing.Size(963, 60)
        Me.PanelContenedor.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(35, 0)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(585, 58)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTamaño
        '
        Me.lbTamaño.Dock = System.Windows.Forms.DockStyle.Right
        Me.lbTamaño.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTamaño.Location = New System.Drawing.Point(620, 0)
        Me.lbTamaño.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lbTamaño.Name = "lbTamaño"
        Me.lbTamaño.Size = New System.Drawing.Size(136, 58)
        Me.lbTamaño.TabIndex = 6
        Me.lbTamaño.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHayDocumento
        '
        Me.lblHayDocumento.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblHayDocumento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHayDocumento.Location = New System.Drawing.Point(0, 0)
        Me.lblHayDocumento.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblHayDocumento.Name = "lblHayDocumento"
        Me.lblHayDocumento.Size = New System.Drawing.Size(35, 58)
        Me.lblHayDocumento.TabIndex = 0
        '
        'lblTipoImagen
        '
        Me.lblTipoImagen.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTipoImagen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoImagen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTipoImagen.Location = New System.Drawing.Point(756, 0)
        Me.lblTipoImagen.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblTipoImagen.Name = "lblTipoImagen"
        Me.lblTipoImagen.Size = New System.Drawing.Size(73, 58)
        Me.lblTipoImagen.TabIndex = 2
        Me.lblTipoImagen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdjuntar
        '
        Me.btnAdjuntar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAdjuntar.Imagen = CType(resources.GetObject("btnAdjuntar.Imagen"), System.Drawing.Image)
        Me.btnAdjuntar.Location = New System.Drawing.Point(829, 0)
        Me.btnAdjuntar.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnAdjuntar.MostrarTexto = False
        Me.btnAdjuntar.Name = "btnAdjuntar"
        Me.btnAdjuntar.Padding = New System.Windows.Forms.Padding(0, 7, 4, 7)
        Me.btnAdjuntar.Size = New System.Drawing.Size(44, 58)
        Me.btnAdjuntar.TabIndex = 3
        Me.btnAdjuntar.ToolTipTexto = "Adjuntar fichero"
        '
        'btnEditar
        '
        Me.btnEditar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEditar.Location = New System.Drawing.Point(873, 0)
        Me.btnEditar.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnEditar.MostrarTexto = False
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Padding = New System.Windows.Forms.Padding(0, 7, 4, 7)
        Me.btnEditar.Size = New System.Drawing.Size(44, 58)
        Me.btnEditar.TabIndex = 4
        Me.btnEditar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Editar
        Me.btnEditar.ToolTipTexto = "Visualizar o editar el fichero"
        '
        'btnDesasociar
        '
        Me.btnDesasociar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDesasociar.Location = New System.Drawing.Point(917, 0)
        Me.btnDesasociar.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnDesasociar.MostrarTexto = False
        Me.btnDesasociar.Name = "btnDesasociar"
        Me.btnDesasociar.Padding = New System.Windows.Forms.Padding(0, 7, 4, 7)
        Me.btnDesasociar.Size = New System.Drawing.Size(44, 58)
        Me.btnDesasociar.TabIndex = 5
        Me.btnDesasociar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Eliminar
        Me.btnDesasociar.ToolTipTexto = "Desasociar el fichero"
        '
        'usrDocumento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelContenedor)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "usrDocumento"
        Me.Padding = New System.Windows.Forms.Padding(7, 7, 7, 7)
        Me.Size = New System.Drawing.Size(977, 74)
        Me.PanelContenedor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelContenedor As Panel
    Friend WithEvents btnAdjuntar As Boton
    Friend WithEvents btnEditar As Boton
    Friend WithEvents btnDesasociar As Boton
    Friend WithEvents lblTitulo As Etiqueta
    Friend WithEvents lblTipoImagen As Etiqueta
    Friend WithEvents lblHayDocumento As Etiqueta
    Friend WithEvents lbTamaño As Etiqueta

End Class
End Namespace
