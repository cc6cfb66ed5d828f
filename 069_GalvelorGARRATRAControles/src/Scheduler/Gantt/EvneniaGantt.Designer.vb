Imports System.ComponentModel

Namespace Scheduler.Gantt
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EvneniaGantt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EvneniaGantt))
        Me.pnlGantt = New System.Windows.Forms.Panel
        Me.pnlDiagrGantt = New System.Windows.Forms.Panel
        Me.DiagrGantt = New Galvelor.GARRATRA.Controles.Scheduler.Gantt.DiagramaGantt
        Me.CabecGantt = New Galvelor.GARRATRA.Controles.Scheduler.Gantt.CabeceraGantt
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.pnlScrollH = New System.Windows.Forms.Panel
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.TrackPixelesHora = New System.Windows.Forms.TrackBar
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlRejilla = New System.Windows.Forms.Panel
        Me.GridItems1 = New Galvelor.GARRATRA.Controles.Scheduler.Gantt.GridItems
        Me.pnCabeceraGridItems = New System.Windows.Forms.Panel
        Me.pnlGantt.SuspendLayout()
        Me.pnlDiagrGantt.SuspendLayout()
        Me.pnlScrollH.SuspendLayout()
        CType(Me.TrackPixelesHora, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRejilla.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGantt
        '
        Me.pnlGantt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGantt.Controls.Add(Me.pnlDiagrGantt)
        Me.pnlGantt.Controls.Add(Me.VScrollBar1)
        Me.pnlGantt.Controls.Add(Me.pnlScrollH)
        resources.ApplyResources(Me.pnlGantt, "pnlGantt")
        Me.pnlGantt.Name = "pnlGantt"
        '
        'pnlDiagrGantt
        '
        Me.pnlDiagrGantt.Controls.Add(Me.DiagrGantt)
        Me.pnlDiagrGantt.Controls.Add(Me.CabecGantt)
        resources.ApplyResources(Me.pnlDiagrGantt, "pnlDiagrGantt")
        Me.pnlDiagrGantt.Name = "pnlDiagrGantt"
        '
        'DiagrGantt
        '
        Me.DiagrGantt.AltoItem = 20
        Me.DiagrGantt.BackColor = System.Drawing.Color.DimGray
        resources.ApplyResources(Me.DiagrGantt, "DiagrGantt")
        Me.DiagrGantt.FechaInicio = New Date(2007, 9, 20, 13, 11, 24, 536)
        Me.DiagrGantt.Gestor = Nothing
        Me.DiagrGantt.Name = "DiagrGantt"
        Me.DiagrGantt.PixelesPorHora = 2.0!
        Me.DiagrGantt.PrimerPixelVisible = 0
        '
        'CabecGantt
        '
        Me.CabecGantt.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.CabecGantt, "CabecGantt")
        Me.CabecGantt.FechaInicio = New Date(2007, 9, 20, 12, 59, 10, 881)
        Me.CabecGantt.Name = "CabecGantt"
        Me.CabecGantt.PixelesPorHora = 2.0!
        '
        'VScrollBar1
        '
        resources.ApplyResources(Me.VScrollBar1, "VScrollBar1")
        Me.VScrollBar1.Name = "VScrollBar1"
        '
        'pnlScrollH
        '
        Me.pnlScrollH.Controls.Add(Me.HScrollBar1)
        Me.pnlScrollH.Controls.Add(Me.TrackPixelesHora)
        resources.ApplyResources(Me.pnlScrollH, "pnlScrollH")
        Me.pnlScrollH.Name = "pnlScrollH"
        '
        'HScrollBar1
        '
        resources.ApplyResources(Me.HScrollBar1, "HScrollBar1")
        Me.HScrollBar1.Name = "HScrollBar1"
        '
        'TrackPixelesHora
        '
        resources.ApplyResources(Me.TrackPixelesHora, "TrackPixelesHora")
        Me.TrackPixelesHora.Maximum = 200
        Me.TrackPixelesHora.Minimum = 4
        Me.TrackPixelesHora.Name = "TrackPixelesHora"
        Me.TrackPixelesHora.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackPixelesHora.Value = 40
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'pnlRejilla
        '
        Me.pnlRejilla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRejilla.Controls.Add(Me.GridItems1)
        Me.pnlRejilla.Controls.Add(Me.pnCabeceraGridItems)
        resources.ApplyResources(Me.pnlRejilla, "pnlRejilla")
        Me.pnlRejilla.Name = "pnlRejilla"
        '
        'GridItems1
        '
        Me.GridItems1.AltoItem = 0
        Me.GridItems1.BackColor = System.Drawing.Color.DimGray
        resources.ApplyResources(Me.GridItems1, "GridItems1")
        Me.GridItems1.Gestor = Nothing
        Me.GridItems1.Name = "GridItems1"
        Me.GridItems1.PrimerPixelVisible = 0
        '
        'pnCabeceraGridItems
        '
        Me.pnCabeceraGridItems.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.pnCabeceraGridItems, "pnCabeceraGridItems")
        Me.pnCabeceraGridItems.Name = "pnCabeceraGridItems"
        '
        'EvneniaGantt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlGantt)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlRejilla)
        Me.Name = "EvneniaGantt"
        Me.pnlGantt.ResumeLayout(False)
        Me.pnlDiagrGantt.ResumeLayout(False)
        Me.pnlScrollH.ResumeLayout(False)
        Me.pnlScrollH.PerformLayout()
        CType(Me.TrackPixelesHora, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRejilla.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlGantt As System.Windows.Forms.Panel
    Friend WithEvents pnlDiagrGantt As System.Windows.Forms.Panel
    Friend WithEvents DiagrGantt As Galvelor.GARRATRA.Controles.Scheduler.Gantt.DiagramaGantt
    Friend WithEvents CabecGantt As Galvelor.GARRATRA.Controles.Scheduler.Gantt.CabeceraGantt
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents pnlScrollH As System.Windows.Forms.Panel
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents TrackPixelesHora As System.Windows.Forms.TrackBar
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlRejilla As System.Windows.Forms.Panel
    Friend WithEvents GridItems1 As Galvelor.GARRATRA.Controles.Scheduler.Gantt.GridItems
    Friend WithEvents pnCabeceraGridItems As System.Windows.Forms.Panel

End Class
End Namespace
