Imports System.IO
Imports System.Xml
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Controles
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ControlesTests

    ''' <summary>
    ''' Cuando aparece el primer formulario abierto del tipo T, lo entrega a la acción (que lo cierra).
    ''' </summary>
    Private Shared Function AlAparecer(Of T As Form)(ByVal accion As Action(Of T)) As Timer
        ' A 50 ms WinForms timer ticks on the UI thread while the modal dialog's message loop
        ' runs, which lets the action reach the dialog opened by the blocking call.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        ' Stopped before the action so the action runs once even
                                        ' if the form stays visible.
                                        tm.Stop()
                                        accion(CType(f, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        ' The caller disposes the timer with Using, which also stops it if its form never
        ' appeared.
        Return tm
    End Function

    Private Shared Sub Pulsar(ByVal f As Form, ByVal boton As String)
        ' Searches child controls recursively and clicks the first match; a missing name throws.
        CType(f.Controls.Find(boton, True)(0), Botones.Boton).PerformClick()
    End Sub

    <Fact>
    Public Sub LosMensajesMuestranSuTextoYDevuelvenElBotonPulsado()
        Dim texto As String = Nothing
        ' The dialog call inside the Using blocks until the action clicks its button.
        Using AlAparecer(Of Mensaje)(Sub(f)
                                         texto = f.Controls.Find("lblTexto", True)(0).Text & "|" & f.Text
                                         Pulsar(f, "cmdAceptar")
                                     End Sub)
            clsMensajes.MostrarMensajeError(New InvalidOperationException("disco lleno"), Nothing)
        End Using
        ' Label text and caption joined by a bar: the exception message follows a fixed first
        ' line, and the caption is Error.
        Assert.Equal("Se ha producido un error." & vbCrLf & "disco lleno|Error", texto)

        Dim visibles As String = Nothing
        Using AlAparecer(Of frmMensajeCYRANIA)(Sub(f)
                                                   ' Controls(n) looks only at direct children, unlike
                                                   ' Pulsar; the joined list records which buttons are
                                                   ' visible.
                                                   visibles = String.Join(",", From n In {"btnSi", "btnNo", "btnAceptar"} Where f.Controls(n).Visible)
                                                   Pulsar(f, "btnSi")
                                               End Sub)
            Assert.Equal(DialogResult.Yes, frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.Pregunta, "¿Salir?", "Prueba"))
        End Using
        ' A question shows Sí and No; an informative message shows only Aceptar.
        Assert.Equal("btnSi,btnNo", visibles)

        Using AlAparecer(Of frmMensajeCYRANIA)(Sub(f)
                                                   visibles = String.Join(",", From n In {"btnSi", "btnNo", "btnAceptar"} Where f.Controls(n).Visible)
                                                   Pulsar(f, "btnAceptar")
                                               End Sub)
            Assert.Equal(DialogResult.OK, frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.Informativo, "Hecho", "Prueba"))
        End Using
        Assert.Equal("btnAceptar", visibles)
    End Sub

    <Fact>
    Public Sub ElAdministradorGuardaYRecuperaLaConfiguracionEnDisco()
        ' This is the real configuration folder, removed with all its contents in Finally.
        Dim carpeta As String = DirectoriosCuestionarios.Configuracion
        Try
            Dim agente As New clsAgentePersistenciaDisco()
            ' The disk agent reports the administrator role.
            Assert.Equal(Rol.Administrador, agente.ObtenerRol())
            Dim config As New XmlDocument()
            config.LoadXml("<Rejilla><Columna nombre=""CIF"" ancho=""80"" /></Rejilla>")

            ' Nothing has been saved yet, so loading returns Nothing.
            Assert.Null(agente.Cargar("Cyrania.CDRom.Cuestionarios.Controles", "frmEmpresas.grdEmpresas"))
            agente.Guardar("Cyrania.CDRom.Cuestionarios.Controles", "frmEmpresas.grdEmpresas", config)
            ' Loading with another first argument still returns the saved grid, while another grid
            ' name returns Nothing.
            Assert.Equal(config.DocumentElement.OuterXml, agente.Cargar("Otro.Controles", "frmEmpresas.grdEmpresas").DocumentElement.OuterXml)
            Assert.Null(agente.Cargar("Otro.Controles", "frmEmpresas.grdOtra"))

            ' La copia por defecto va aparte, sin rol en el nombre.
            Assert.Null(agente.CargarConfigDefecto("Controles", "frmEmpresas.grdEmpresas"))
            ' Defaults are stored apart from the role copy.
            agente.GuardarConfigDefecto("Controles", "frmEmpresas.grdEmpresas", config)
            Assert.Equal(config.DocumentElement.OuterXml, agente.CargarConfigDefecto("Controles", "frmEmpresas.grdEmpresas").DocumentElement.OuterXml)
            ' Two files result: the role copy and the default copy.
            Assert.Equal(2, Directory.GetFiles(carpeta).Length)
        Finally
            If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        End Try
    End Sub

End Class
