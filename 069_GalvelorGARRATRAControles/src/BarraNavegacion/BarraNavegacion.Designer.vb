Namespace BarraNavegacion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarraNavegacion
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.pnIzquierdo = New System.Windows.Forms.Panel()
        Me.pnSecundario = New System.Windows.Forms.Panel()
        Me.PanelTitulo = New System.Windows.Forms.Panel()
        Me.pnHueco = New System.Windows.Forms.Panel()
        Me.pnBotones = New System.Windows.Forms.Panel()
        Me.Split = New System.Windows.Forms.Splitter()
        Me.pnPrincipal = New System.Windows.Forms.Panel()
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnRefrescar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnIzquierdo.SuspendLayout()
        Me.PanelTitulo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnIzquierdo
        '
        Me.pnIzquierdo.Controls.Add(Me.pnSecundario)
        Me.pnIzquierdo.Controls.Add(Me.PanelTitulo)
        Me.pnIzquierdo.Controls.Add(Me.pnHueco)
        Me.pnIzquierdo.Controls.Add(Me.pnBotones)
        Me.pnIzquierdo.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnIzquierdo.Location = New System.Drawing.Point(2, 2)
        Me.pnIzquierdo.Name = "pnIzquierdo"
        Me.pnIzquierdo.Size = New System.Drawing.Size(150, 197)
        Me.pnIzquierdo.TabIndex = 0
        '
        'pnSecundario
        '
        Me.pnSecundario.BackColor = System.Drawing.Color.White
        Me.pnSecundario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnSecundario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSecundario.Location = New System.Drawing.Point(0, 24)
        Me.pnSecundario.Name = "pnSecundario"
        Me.pnSecundario.Size = New System.Drawing.Size(150, 116)
        Me.pnSecundario.TabIndex = 0
        '
        'PanelTitulo
        '
        Me.PanelTitulo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTitulo.Controls.Add(Me.lblTitulo)
        Me.PanelTitulo.Controls.Add(Me.btnRefrescar)
        Me.PanelTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitulo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitulo.Name = "PanelTitulo"
        Me.PanelTitulo.Size = New System.Drawing.Size(150, 24)
        Me.PanelTitulo.TabIndex = 2
        '
        'pnHueco
        '
        Me.pnHueco.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnHueco.Location = New System.Drawing.Point(0, 140)
        Me.pnHueco.Name = "pnHueco"
        Me.pnHueco.Size = New System.Drawing.Size(150, 4)
        Me.pnHueco.TabIndex = 0
        '
        'pnBotones
        '
        Me.pnBotones.BackColor = System.Drawing.Color.White
        Me.pnBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBotones.Location = New System.Drawing.Point(0, 144)
        Me.pnBotones.Name = "pnBotones"
        Me.pnBotones.Size = New System.Drawing.Size(150, 53)
        Me.pnBotones.TabIndex = 0
        '
        'Split
        '
        Me.Split.Location = New System.Drawing.Point(152, 2)
        Me.Split.Name = "Split"
        Me.Split.Size = New System.Drawing.Size(4, 197)
        Me.Split.TabIndex = 1
        Me.Split.TabStop = False
        '
        'pnPrincipal
        '
        Me.pnPrincipal.BackColor = System.Drawing.Color.White
        Me.pnPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnPrincipal.Location = New System.Drawing.Point(156, 2)
        Me.pnPrincipal.Name = "pnPrincipal"
        Me.pnPrincipal.Size = New System.Drawing.Size(360, 197)
        Me.pnPrincipal.TabIndex = 2
        '
        'lblTitulo
        '
        Me.lblTitulo.AplicarGradiente = True
        Me.lblTitulo.AutoEllipsis = True
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(127, 22)
        Me.lblTitulo.TabIndex = 2
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefrescar
        '
        Me.btnRefrescar.AnchoBorde = 0
        Me.btnRefrescar.ColorFondo = System.Drawing.Color.LightSteelBlue
        Me.btnRefrescar.ColorFondoFin = System.Drawing.Color.SteelBlue
        Me.btnRefrescar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefrescar.Location = New System.Drawing.Point(127, 0)
        Me.btnRefrescar.ModoGradiente = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnRefrescar.MostrarTexto = False
        Me.btnRefrescar.Name = "btnRefrescar"
        Me.btnRefrescar.Size = New System.Drawing.Size(21, 22)
        Me.btnRefrescar.TabIndex = 3
        Me.btnRefrescar.ToolTipTexto = "Refrescar"
        '
        'BarraNavegacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.pnPrincipal)
        Me.Controls.Add(Me.Split)
        Me.Controls.Add(Me.pnIzquierdo)
        Me.Name = "BarraNavegacion"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.Size = New System.Drawing.Size(518, 201)
        Me.pnIzquierdo.ResumeLayout(False)
        Me.PanelTitulo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnIzquierdo As System.Windows.Forms.Panel
    Friend WithEvents pnPrincipal As System.Windows.Forms.Panel
    Friend WithEvents pnSecundario As System.Windows.Forms.Panel
    Friend WithEvents Split As System.Windows.Forms.Splitter
    Friend WithEvents pnBotones As System.Windows.Forms.Panel
    Friend WithEvents pnHueco As System.Windows.Forms.Panel
    Friend WithEvents PanelTitulo As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
	Friend WithEvents btnRefrescar As Galvelor.GARRATRA.Controles.Botones.Boton

End Class
End Namespace
