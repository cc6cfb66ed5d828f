Namespace Scheduler
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RejillaGanttPertDetalle
    Inherits Galvelor.GARRATRA.Controles.RejillaDetalle.RejillaGrupo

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RejillaGanttPertDetalle))
        Me.PanelTitulo = New System.Windows.Forms.Panel()
        Me.btnRejilla = New Botones.Boton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnPert = New Botones.Boton()
        Me.btnGantt = New Botones.Boton()
        Me.lblTituloSuperior = New TextBoxes.Etiqueta()
        Me.EvneniaPert1 = New Galvelor.GARRATRA.Controles.Scheduler.Pert.EvneniaPert()
        Me.EvneniaGantt1 = New Galvelor.GARRATRA.Controles.Scheduler.Gantt.EvneniaGantt()
        Me.pnRejilla.SuspendLayout()
        Me.PanelTitulo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnRejilla
        '
        Me.pnRejilla.Controls.Add(Me.EvneniaGantt1)
        Me.pnRejilla.Controls.Add(Me.EvneniaPert1)
        Me.pnRejilla.Location = New System.Drawing.Point(0, 50)
        Me.pnRejilla.Size = New System.Drawing.Size(741, 340)
        Me.pnRejilla.Controls.SetChildIndex(Me.pnBotones, 0)
        Me.pnRejilla.Controls.SetChildIndex(Me.Rejilla, 0)
        Me.pnRejilla.Controls.SetChildIndex(Me.EvneniaPert1, 0)
        Me.pnRejilla.Controls.SetChildIndex(Me.EvneniaGantt1, 0)
        '
        'Rejilla
        '
        Me.Rejilla.Propiedades.FormatoFechas = ""
        Me.Rejilla.Propiedades.FuenteTextoCabecera = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Rejilla.Propiedades.FuenteTextoGrid = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Rejilla.Size = New System.Drawing.Size(739, 297)
        '
        'splDetalle
        '
        Me.splDetalle.Location = New System.Drawing.Point(0, 390)
        Me.splDetalle.Size = New System.Drawing.Size(741, 4)
        '
        'PanelTitulo
        '
        Me.PanelTitulo.Controls.Add(Me.btnRejilla)
        Me.PanelTitulo.Controls.Add(Me.btnPert)
        Me.PanelTitulo.Controls.Add(Me.btnGantt)
        Me.PanelTitulo.Controls.Add(Me.lblTituloSuperior)
        Me.PanelTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitulo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitulo.Name = "PanelTitulo"
        Me.PanelTitulo.Size = New System.Drawing.Size(741, 26)
        Me.PanelTitulo.TabIndex = 2
        '
        'btnRejilla
        '
        Me.btnRejilla.AnchoBorde = 0
        Me.btnRejilla.ColorFondo = System.Drawing.Color.LightSteelBlue
        Me.btnRejilla.ColorFondoFin = System.Drawing.Color.SteelBlue
        Me.btnRejilla.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRejilla.ImageList = Me.ImageList1
        Me.btnRejilla.Location = New System.Drawing.Point(663, 0)
        Me.btnRejilla.ModoGradiente = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnRejilla.MostrarTexto = False
        Me.btnRejilla.Name = "btnRejilla"
        Me.btnRejilla.Size = New System.Drawing.Size(26, 26)
        Me.btnRejilla.TabIndex = 3
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Rejilla.Rejilla.bmp")
        Me.ImageList1.Images.SetKeyName(1, "SchedulerPert.bmp")
        Me.ImageList1.Images.SetKeyName(2, "SchedulerGantt.bmp")
        '
        'btnPert
        '
        Me.btnPert.AnchoBorde = 0
        Me.btnPert.ColorFondo = System.Drawing.Color.LightSteelBlue
        Me.btnPert.ColorFondoFin = System.Drawing.Color.SteelBlue
        Me.btnPert.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPert.ImageIndex = 1
        Me.btnPert.ImageList = Me.ImageList1
        Me.btnPert.Location = New System.Drawing.Point(689, 0)
        Me.btnPert.ModoGradiente = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnPert.MostrarTexto = False
        Me.btnPert.Name = "btnPert"
        Me.btnPert.Size = New System.Drawing.Size(26, 26)
        Me.btnPert.TabIndex = 2
        '
        'btnGantt
        '
        Me.btnGantt.AnchoBorde = 0
        Me.btnGantt.ColorFondo = System.Drawing.Color.LightSteelBlue
        Me.btnGantt.ColorFondoFin = System.Drawing.Color.SteelBlue
        Me.btnGantt.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnGantt.ImageIndex = 2
        Me.btnGantt.ImageList = Me.ImageList1
        Me.btnGantt.Location = New System.Drawing.Point(715, 0)
        Me.btnGantt.ModoGradiente = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnGantt.MostrarTexto = False
        Me.btnGantt.Name = "btnGantt"
        Me.btnGantt.Size = New System.Drawing.Size(26, 26)
        Me.btnGantt.TabIndex = 1
        '
        'lblTituloSuperior
        '
        Me.lblTituloSuperior.AplicarGradiente = True
        Me.lblTituloSuperior.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTituloSuperior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloSuperior.ForeColor = System.Drawing.Color.White
        Me.lblTituloSuperior.Location = New System.Drawing.Point(0, 0)
        Me.lblTituloSuperior.Name = "lblTituloSuperior"
        Me.lblTituloSuperior.Size = New System.Drawing.Size(741, 26)
        Me.lblTituloSuperior.TabIndex = 2
        Me.lblTituloSuperior.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EvneniaPert1
        '
        Me.EvneniaPert1.BackColor = System.Drawing.Color.White
        Me.EvneniaPert1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EvneniaPert1.Location = New System.Drawing.Point(0, 0)
        Me.EvneniaPert1.Name = "EvneniaPert1"
        Me.EvneniaPert1.Size = New System.Drawing.Size(739, 297)
        Me.EvneniaPert1.TabIndex = 2
        '
        'EvneniaGantt1
        '
        Me.EvneniaGantt1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EvneniaGantt1.Location = New System.Drawing.Point(0, 0)
        Me.EvneniaGantt1.Name = "EvneniaGantt1"
        Me.EvneniaGantt1.Size = New System.Drawing.Size(739, 297)
        Me.EvneniaGantt1.TabIndex = 3
        '
        'RejillaGanttPertDetalle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.PanelTitulo)
        Me.HabilitadoDuplicarDesde = False
        Me.Name = "RejillaGanttPertDetalle"
        Me.Size = New System.Drawing.Size(741, 464)
        Me.Controls.SetChildIndex(Me.PanelTitulo, 0)
        Me.Controls.SetChildIndex(Me.pnNavegacion, 0)
        Me.Controls.SetChildIndex(Me.splDetalle, 0)
        Me.Controls.SetChildIndex(Me.pnRejilla, 0)
        Me.pnRejilla.ResumeLayout(False)
        Me.PanelTitulo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTitulo As System.Windows.Forms.Panel
    Friend WithEvents btnGantt As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblTituloSuperior As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnRejilla As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnPert As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents EvneniaGantt1 As Galvelor.GARRATRA.Controles.Scheduler.Gantt.EvneniaGantt
    Friend WithEvents EvneniaPert1 As Galvelor.GARRATRA.Controles.Scheduler.Pert.EvneniaPert
End Class
End Namespace
