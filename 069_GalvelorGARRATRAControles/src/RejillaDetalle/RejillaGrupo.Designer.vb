Namespace RejillaDetalle

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RejillaGrupo
    Inherits System.Windows.Forms.UserControl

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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RejillaGrupo))
        Me.splDetalle = New System.Windows.Forms.Splitter()
        Me.pnRejilla = New System.Windows.Forms.Panel()
        Me.Rejilla = New Galvelor.GARRATRA.Controles.Rejilla.Rejilla()
        Me.pnBotones = New Galvelor.GARRATRA.Controles.RejillaDetalle.PanelBotones()
        Me.btnModificar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnInsertar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnDuplicar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.ctxMenuDuplicarDesde = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnDuplicarDesde = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnIzquierda = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblNavegacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnDerecha = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnDetalle = New Galvelor.GARRATRA.Controles.RejillaDetalle.PanelDetalle()
        Me.pnNavegacion = New Galvelor.GARRATRA.Controles.RejillaDetalle.PanelNavegacion()
        Me.btnNavModificar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnNavInsertar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnNavEliminar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.PanelDetalleContenedor = New System.Windows.Forms.Panel()
        Me.pnRejilla.SuspendLayout()
        Me.pnBotones.SuspendLayout()
        Me.ctxMenuDuplicarDesde.SuspendLayout()
        Me.pnNavegacion.SuspendLayout()
        Me.PanelDetalleContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'splDetalle
        '
        resources.ApplyResources(Me.splDetalle, "splDetalle")
        Me.splDetalle.Name = "splDetalle"
        Me.splDetalle.TabStop = False
        '
        'pnRejilla
        '
        Me.pnRejilla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnRejilla.Controls.Add(Me.Rejilla)
        Me.pnRejilla.Controls.Add(Me.pnBotones)
        resources.ApplyResources(Me.pnRejilla, "pnRejilla")
        Me.pnRejilla.Name = "pnRejilla"
        '
        'Rejilla
        '
        resources.ApplyResources(Me.Rejilla, "Rejilla")
        Me.Rejilla.Name = "Rejilla"
        Me.Rejilla.Propiedades.FormatoFechas = resources.GetString("resource.FormatoFechas")
        Me.Rejilla.Propiedades.FuenteTextoCabecera = CType(resources.GetObject("resource.FuenteTextoCabecera"), System.Drawing.Font)
        Me.Rejilla.Propiedades.FuenteTextoGrid = CType(resources.GetObject("resource.FuenteTextoGrid"), System.Drawing.Font)
        '
        'pnBotones
        '
        Me.pnBotones.Controls.Add(Me.btnModificar)
        Me.pnBotones.Controls.Add(Me.btnInsertar)
        Me.pnBotones.Controls.Add(Me.btnDuplicar)
        Me.pnBotones.Controls.Add(Me.btnEliminar)
        '
        'btnModificar
        '
        resources.ApplyResources(Me.btnModificar, "btnModificar")
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Modificar
        '
        'btnInsertar
        '
        resources.ApplyResources(Me.btnInsertar, "btnInsertar")
        Me.btnInsertar.Name = "btnInsertar"
        Me.btnInsertar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Insertar
        '
        'btnDuplicar
        '
        resources.ApplyResources(Me.btnDuplicar, "btnDuplicar")
        Me.btnDuplicar.ContextMenuStrip = Me.ctxMenuDuplicarDesde
        Me.btnDuplicar.MostrarBotonDesplegable = True
        Me.btnDuplicar.Name = "btnDuplicar"
        Me.btnDuplicar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Duplicar
        '
        'ctxMenuDuplicarDesde
        '
        Me.ctxMenuDuplicarDesde.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnDuplicarDesde})
        Me.ctxMenuDuplicarDesde.Name = "ctxMenuDuplicarDesde"
        resources.ApplyResources(Me.ctxMenuDuplicarDesde, "ctxMenuDuplicarDesde")
        '
        'MnDuplicarDesde
        '
        resources.ApplyResources(Me.MnDuplicarDesde, "MnDuplicarDesde")
        Me.MnDuplicarDesde.Name = "MnDuplicarDesde"
        '
        'btnEliminar
        '
        resources.ApplyResources(Me.btnEliminar, "btnEliminar")
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Eliminar
        '
        'btnIzquierda
        '
        Me.btnIzquierda.AnchoBorde = 0
        resources.ApplyResources(Me.btnIzquierda, "btnIzquierda")
        Me.btnIzquierda.ColorBorde = System.Drawing.Color.LightSlateGray
        Me.btnIzquierda.ColorFondo = System.Drawing.Color.Transparent
        Me.btnIzquierda.ColorFondoFin = System.Drawing.Color.Transparent
        Me.btnIzquierda.ColorFondoOver = System.Drawing.Color.CadetBlue
        Me.btnIzquierda.ColorFondoPressed = System.Drawing.Color.LightSlateGray
        Me.btnIzquierda.ColorFondoPressedFin = System.Drawing.Color.CadetBlue
        Me.btnIzquierda.Name = "btnIzquierda"
        '
        'lblNavegacion
        '
        resources.ApplyResources(Me.lblNavegacion, "lblNavegacion")
        Me.lblNavegacion.BackColor = System.Drawing.Color.Transparent
        Me.lblNavegacion.ForeColor = System.Drawing.Color.White
        Me.lblNavegacion.Name = "lblNavegacion"
        '
        'btnDerecha
        '
        Me.btnDerecha.AnchoBorde = 0
        resources.ApplyResources(Me.btnDerecha, "btnDerecha")
        Me.btnDerecha.ColorBorde = System.Drawing.Color.LightSlateGray
        Me.btnDerecha.ColorFondo = System.Drawing.Color.Transparent
        Me.btnDerecha.ColorFondoFin = System.Drawing.Color.Transparent
        Me.btnDerecha.ColorFondoOver = System.Drawing.Color.CadetBlue
        Me.btnDerecha.ColorFondoPressed = System.Drawing.Color.LightSlateGray
        Me.btnDerecha.ColorFondoPressedFin = System.Drawing.Color.CadetBlue
        Me.btnDerecha.Name = "btnDerecha"
        '
        'pnNavegacion
        '
        Me.pnNavegacion.Controls.Add(Me.btnNavModificar)
        Me.pnNavegacion.Controls.Add(Me.btnNavInsertar)
        Me.pnNavegacion.Controls.Add(Me.btnNavEliminar)
        Me.pnNavegacion.Controls.Add(Me.btnDerecha)
        Me.pnNavegacion.Controls.Add(Me.lblNavegacion)
        Me.pnNavegacion.Controls.Add(Me.lblTitulo)
        Me.pnNavegacion.Controls.Add(Me.btnIzquierda)
        '
        'btnNavModificar
        '
        Me.btnNavModificar.AnchoBorde = 0
        resources.ApplyResources(Me.btnNavModificar, "btnNavModificar")
        Me.btnNavModificar.ColorBorde = System.Drawing.Color.LightSlateGray
        Me.btnNavModificar.ColorFondo = System.Drawing.Color.Transparent
        Me.btnNavModificar.ColorFondoFin = System.Drawing.Color.Transparent
        Me.btnNavModificar.ColorFondoOver = System.Drawing.Color.CadetBlue
        Me.btnNavModificar.ColorFondoPressed = System.Drawing.Color.LightSlateGray
        Me.btnNavModificar.ColorFondoPressedFin = System.Drawing.Color.CadetBlue
        Me.btnNavModificar.ForeColor = System.Drawing.Color.White
        Me.btnNavModificar.Name = "btnNavModificar"
        Me.btnNavModificar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Modificar
        '
        'btnNavInsertar
        '
        Me.btnNavInsertar.AnchoBorde = 0
        resources.ApplyResources(Me.btnNavInsertar, "btnNavInsertar")
        Me.btnNavInsertar.ColorBorde = System.Drawing.Color.LightSlateGray
        Me.btnNavInsertar.ColorFondo = System.Drawing.Color.Transparent
        Me.btnNavInsertar.ColorFondoFin = System.Drawing.Color.Transparent
        Me.btnNavInsertar.ColorFondoOver = System.Drawing.Color.CadetBlue
        Me.btnNavInsertar.ColorFondoPressed = System.Drawing.Color.LightSlateGray
        Me.btnNavInsertar.ColorFondoPressedFin = System.Drawing.Color.CadetBlue
        Me.btnNavInsertar.ForeColor = System.Drawing.Color.White
        Me.btnNavInsertar.Name = "btnNavInsertar"
        Me.btnNavInsertar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Insertar
        '
        'btnNavEliminar
        '
        Me.btnNavEliminar.AnchoBorde = 0
        resources.ApplyResources(Me.btnNavEliminar, "btnNavEliminar")
        Me.btnNavEliminar.ColorBorde = System.Drawing.Color.LightSlateGray
        Me.btnNavEliminar.ColorFondo = System.Drawing.Color.Transparent
        Me.btnNavEliminar.ColorFondoFin = System.Drawing.Color.Transparent
        Me.btnNavEliminar.ColorFondoOver = System.Drawing.Color.CadetBlue
        Me.btnNavEliminar.ColorFondoPressed = System.Drawing.Color.LightSlateGray
        Me.btnNavEliminar.ColorFondoPressedFin = System.Drawing.Color.CadetBlue
        Me.btnNavEliminar.ForeColor = System.Drawing.Color.White
        Me.btnNavEliminar.Name = "btnNavEliminar"
        Me.btnNavEliminar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Eliminar
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Name = "lblTitulo"
        '
        'PanelDetalleContenedor
        '
        Me.PanelDetalleContenedor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDetalleContenedor.Controls.Add(Me.pnDetalle)
        resources.ApplyResources(Me.PanelDetalleContenedor, "PanelDetalleContenedor")
        Me.PanelDetalleContenedor.Name = "PanelDetalleContenedor"
        '
        'RejillaGrupo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnRejilla)
        Me.Controls.Add(Me.splDetalle)
        Me.Controls.Add(Me.pnNavegacion)
        Me.Controls.Add(Me.PanelDetalleContenedor)
        Me.Name = "RejillaGrupo"
        Me.pnRejilla.ResumeLayout(False)
        Me.pnBotones.ResumeLayout(False)
        Me.pnBotones.PerformLayout()
        Me.ctxMenuDuplicarDesde.ResumeLayout(False)
        Me.pnNavegacion.ResumeLayout(False)
        Me.pnNavegacion.PerformLayout()
        Me.PanelDetalleContenedor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnEliminar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnIzquierda As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnDerecha As Galvelor.GARRATRA.Controles.Botones.Boton
    Protected Friend WithEvents pnRejilla As System.Windows.Forms.Panel
    Friend WithEvents Rejilla As Galvelor.GARRATRA.Controles.Rejilla.Rejilla
    Private WithEvents btnModificar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnInsertar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnDuplicar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents ctxMenuDuplicarDesde As System.Windows.Forms.ContextMenuStrip
    Private WithEvents MnDuplicarDesde As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents pnBotones As Galvelor.GARRATRA.Controles.RejillaDetalle.PanelBotones
    Public WithEvents pnDetalle As Galvelor.GARRATRA.Controles.RejillaDetalle.PanelDetalle
    Public WithEvents splDetalle As System.Windows.Forms.Splitter
    Private WithEvents lblNavegacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Private WithEvents lblTitulo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Private WithEvents btnNavModificar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnNavInsertar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnNavEliminar As Galvelor.GARRATRA.Controles.Botones.Boton
    Public WithEvents pnNavegacion As Galvelor.GARRATRA.Controles.RejillaDetalle.PanelNavegacion
    Friend WithEvents PanelDetalleContenedor As System.Windows.Forms.Panel

End Class
End Namespace
