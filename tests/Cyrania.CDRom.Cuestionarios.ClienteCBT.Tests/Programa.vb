Imports System.IO
Imports System.Reflection
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Xunit

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' Arranca el programa como lo hace My.Application (IniciarAplicacion) sobre una carpeta temporal, y lleva
' sus ventanas modales con un guion: cada paso espera a que la ventana de arriba sea la de su tipo.
Public Class Programa
    Implements IDisposable

    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "cuest" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Vistos As New List(Of String)
    Private ReadOnly _pasos As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private _fallo As Exception

    Public Sub New()
        ' Bajo Mono, LocalApplicationData (configuración del programa) sale de XDG_DATA_HOME.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Carpeta, "local"))
        ' Documentos y carpetas se abren con xdg-open: uno que apunta lo abierto.
        Dim bin = Path.Combine(Carpeta, "bin")
        Directory.CreateDirectory(bin)
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf %s\\n ""$1"" >> """ & Path.Combine(Carpeta, "abiertos.txt") & """" & vbLf)
        ' Delante en el PATH, que xdg-open se busca en cada apertura.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Process.Start(New ProcessStartInfo("chmod", "+x " & Path.Combine(bin, "xdg-open")) With {.UseShellExecute = False}).WaitForExit()
        ' El programa (CBT o CBA) es el del ensamblado de pruebas sin ".Tests"; este fichero lo comparten los dos.
        Dim cliente = GetType(Programa).Assembly.GetName().Name.Replace(".Tests", "")
        Dim app = Type.GetType(cliente & ".My.MyApplication, " & cliente)
        Dim arranque As New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(New List(Of String)))
        app.GetMethod("IniciarAplicacion", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Activator.CreateInstance(app, True), {arranque})
        Assert.False(arranque.Cancel)
        ' Los datos globales viven lo que el proceso: cada prueba es un primer arranque.
        Cyrania.CDRom.Cuestionarios.Negocio.clsDatosGlobales.MostrarClausulasRGPD = True
        Cyrania.CDRom.Cuestionarios.Negocio.clsDatosGlobales.GeneradoEnvio = False
        Cyrania.CDRom.Cuestionarios.Negocio.clsDatosGlobales.DatosIdentificativosImportados = False
    End Sub

    ' Espera (xdg-open corre aparte) a que se haya abierto un documento cuya ruta acaba en "fin".
    Public Function Abierto(ByVal fin As String) As Boolean
        Dim f = Path.Combine(Carpeta, "abiertos.txt")
        For i = 1 To 50
            If File.Exists(f) AndAlso File.ReadAllLines(f).Any(Function(l) l.EndsWith(fin)) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    Public Sub Paso(ByVal tipo As String, ByVal accion As Action(Of Form))
        _pasos.Enqueue(New KeyValuePair(Of String, Action(Of Form))(tipo, accion))
    End Sub

    ' Contesta un mensaje de GestorMensajes cuyo texto contiene "texto".
    Public Sub Mensaje(ByVal texto As String, Optional ByVal respuesta As DialogResult = DialogResult.Yes)
        Paso("Mensaje", Sub(f)
                            Assert.Contains(texto, TextoMensaje(f))
                            f.DialogResult = respuesta
                        End Sub)
    End Sub

    Public Shared Function TextoMensaje(ByVal f As Form) As String
        Return f.Controls.Find("lblTexto", True)(0).Text
    End Function

    Public Shared Function Control(Of T As Control)(ByVal f As Control, ByVal nombre As String) As T
        Return CType(f.Controls.Find(nombre, True)(0), T)
    End Function

    Public Shared Sub Pulsar(ByVal f As Control, ByVal nombre As String)
        Dim c = f.Controls.Find(nombre, True)(0)
        If TypeOf c Is Boton Then CType(c, Boton).PerformClick() Else CType(c, Button).PerformClick()
    End Sub

    ' Opción de menú (en cualquier barra de la ventana) cuyo texto es "texto".
    Public Shared Function Menu(ByVal f As Control, ByVal texto As String) As ToolStripMenuItem
        Dim items As New List(Of ToolStripItem)
        Dim pendientes As New Stack(Of Control)({f})
        While pendientes.Count > 0
            Dim c = pendientes.Pop()
            If TypeOf c Is ToolStrip Then items.AddRange(CType(c, ToolStrip).Items.Cast(Of ToolStripItem))
            For Each h As Control In c.Controls : pendientes.Push(h) : Next
        End While
        Dim i = 0
        While i < items.Count
            Dim m = TryCast(items(i), ToolStripMenuItem)
            If m IsNot Nothing Then
                If m.Text = texto Then Return m
                items.AddRange(m.DropDownItems.Cast(Of ToolStripItem))
            End If
            i += 1
        End While
        Throw New ArgumentException("Sin menú " & texto)
    End Function

    ' Ejecuta "inicio" con el guion; falla si un paso falla, si queda alguno o si se agota el tiempo.
    Public Sub Ejecutar(ByVal inicio As Action, Optional ByVal segundos As Integer = 120)
        Dim limite = Date.Now.AddSeconds(segundos)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim arriba = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                               If arriba Is Nothing Then Return
                               If _fallo IsNot Nothing OrElse Date.Now > limite Then
                                   If _fallo Is Nothing Then _fallo = New TimeoutException("Esperando " & If(_pasos.Count > 0, _pasos.Peek().Key, "?") & "; arriba: " & arriba.GetType().Name & " " & arriba.Text & " " & If(TypeOf arriba Is Mensaje, TextoMensaje(arriba), ""))
                                   Dim cierre = If(TypeOf arriba Is Mensaje, DialogResult.Yes, DialogResult.Cancel)
                                   arriba.BeginInvoke(New MethodInvoker(Sub() arriba.DialogResult = cierre))
                                   Return
                               End If
                               If _pasos.Count = 0 OrElse arriba.GetType().Name <> _pasos.Peek().Key Then Return
                               Vistos.Add(arriba.GetType().Name & If(TypeOf arriba Is Mensaje, ": " & TextoMensaje(arriba), ""))
                               ' Fuera del Tick: en Mono el temporizador no vuelve a saltar mientras dura su Tick, y la
                               ' acción puede abrir otra ventana modal.
                               Dim accion = _pasos.Dequeue().Value
                               arriba.BeginInvoke(New MethodInvoker(Sub()
                                                                        Try
                                                                            accion(arriba)
                                                                        Catch ex As Exception
                                                                            If _fallo Is Nothing Then _fallo = ex
                                                                        End Try
                                                                    End Sub))
                           End Sub
        t.Start()
        Try
            inicio()
        Finally
            t.Dispose()
        End Try
        If _fallo IsNot Nothing Then Throw New Exception("Fallo en el guion; vistos: " & String.Join(" | ", Vistos), _fallo)
        Assert.True(_pasos.Count = 0, "Pasos sin hacer: " & String.Join(", ", _pasos.Select(Function(p) p.Key)) & "; vistos: " & String.Join(" | ", Vistos))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
        Try
            Directory.Delete(Carpeta, True)
        Catch
        End Try
    End Sub
End Class
