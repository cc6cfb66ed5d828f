Imports System.Drawing
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles

Public Class FormularioControles
    Inherits Form

    Public Sub New()
        Me.ClientSize = New Size(1000, 900)
        Dim ds As New DataSet : ds.Tables.Add("Personas").Columns.Add(New DataColumn("Nombre") With {.MaxLength = 50, .AllowDBNull = False})
        Dim rg As New RejillaDetalle.RejillaGrupo With {.Dock = DockStyle.Top, .Height = 350}
        rg.pnDetalle.Controls.Add(New TextBoxes.TextoCadena With {.Titulo = "Nombre:", .NombreColumna = "Nombre"})
        rg.DataSource = ds : rg.DataMember = "Personas"
        Dim lista As New Seleccion.ListaChecks With {.Dock = DockStyle.Left}
        Dim arbol As New Seleccion.ArbolDirectorios With {.Dock = DockStyle.Fill}
        Dim barra As New BarraNavegacion.BarraNavegacion With {.Dock = DockStyle.Left, .Width = 200}
        Dim gantt As New Scheduler.RejillaGanttPertDetalle With {.Dock = DockStyle.Bottom, .Height = 350}
        Me.Controls.AddRange(New Control() {arbol, lista, barra, rg, gantt})
        ' El agente de persistencia de 006 guarda la disposición de las rejillas y de sus formularios de detalle.
        Dim agente As New Bradeto.IURE.AgentePersistenciaIURE.AgentePersistencia
        rg.Persistencia.Cargar(agente) : gantt.Persistencia.Cargar(agente)
        ' Ayuda: Ctrl+Alt+Shift en un Formulario abre FrmDocAyuda; F1 lanza Formulario.MostrarAyuda.
    End Sub
End Class
