Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports BradeTo.D2.Utiles
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Xunit

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' Arranca el cliente por su Sub Main sobre una carpeta de trabajo temporal, con la página de versiones del
' sustituto, y lleva sus ventanas con un guion: cada paso espera a que la ventana de arriba sea la de su tipo.
Public Class Guion
    Implements IDisposable

    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "d2c" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Vistos As New List(Of String)
    Private ReadOnly _pasos As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly _servicio As Global.ControlVersiones.Servicio
    Private _fallo As Exception

    Public Sub New(Optional ByVal privacidadAceptada As Boolean = True)
        Directory.CreateDirectory(Carpeta)
        ' Mono lee los ajustes de aplicación del .config del exe de entrada (aquí el del ejecutor): se toman del
        ' BradeTo.D2.Cliente.exe.config, como los lee el cliente.
        For Each ajusteExe In XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BradeTo.D2.Cliente.exe.config")).Descendants("setting")
            Ajuste(ajusteExe.@name) = ajusteExe.Value
        Next
        Publica("1.0.0.0|0")
        _servicio = New Global.ControlVersiones.Servicio(New Uri(CStr(Ajuste("urlVersionesHtml"))).Port, Path.Combine(Carpeta, "versiones.txt"))
        _servicio.Iniciar()
        ' Cada prueba es un primer arranque: sin datos de aplicación (ds.xml) y con la privacidad por aceptar o aceptada.
        Dim ds = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "D2_" & Constantes.EjercicioAplicacion, "ds.xml")
        If File.Exists(ds) Then File.Delete(ds)
        Ajuste("AceptadaPrivacidad") = privacidadAceptada
        PathTrabajo.pathDirTrabajoBatch = Path.Combine(Carpeta, "trabajo")
        Directory.CreateDirectory(PathTrabajo.pathDirTrabajoBatch)
        ' Documentos y páginas se abren con xdg-open: uno que apunta lo abierto.
        Dim bin = Path.Combine(Carpeta, "bin")
        Directory.CreateDirectory(bin)
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & Path.Combine(Carpeta, "abiertos.txt") & """" & vbLf)
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Process.Start(New ProcessStartInfo("chmod", "+x " & Path.Combine(bin, "xdg-open")) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>Lo que publica la página de versiones para este año: "versión|obligatoria[|comentario]".</summary>
    Public Sub Publica(ByVal version As String)
        File.WriteAllText(Path.Combine(Carpeta, "versiones.txt"), "D2_" & Constantes.EjercicioAplicacion & "=" & version)
    End Sub

    ''' <summary>Un ajuste de My.Settings del cliente.</summary>
    Public Shared Property Ajuste(ByVal nombre As String) As Object
        Get
            Return Ajustes()(nombre)
        End Get
        Set(ByVal value As Object)
            Ajustes()(nombre) = value
        End Set
    End Property

    Private Shared Function Ajustes() As Configuration.ApplicationSettingsBase
        Dim tipo = GetType(BradeTo.D2.Cliente.Deposito).Assembly.GetType("BradeTo.D2.Cliente.My.MySettings")
        Return CType(tipo.GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Configuration.ApplicationSettingsBase)
    End Function

    Public ReadOnly Property Abiertos As String()
        Get
            Dim f = Path.Combine(Carpeta, "abiertos.txt")
            Return If(File.Exists(f), File.ReadAllLines(f), New String() {})
        End Get
    End Property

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

    ' Un miembro (campo o propiedad, también Friend) por su ruta "a.b.c"; para los componentes que no son controles.
    Public Shared Function Miembro(ByVal o As Object, ByVal ruta As String) As Object
        Const B = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
        For Each nombre In ruta.Split("."c)
            Dim p = o.GetType().GetProperty(nombre, B)
            o = If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nombre, B).GetValue(o))
        Next
        Return o
    End Function

    Public Shared Sub Pulsar(ByVal f As Control, ByVal nombre As String)
        Dim c = f.Controls.Find(nombre, True)(0)
        If TypeOf c Is Boton Then CType(c, Boton).PerformClick() Else CType(c, Button).PerformClick()
    End Sub

    ' Opción de menú (en cualquier barra de la ventana) cuyo texto es "texto".
    Public Shared Function Menu(ByVal f As Control, ByVal texto As String) As ToolStripItem
        Dim items As New List(Of ToolStripItem)
        Dim pendientes As New Stack(Of Control)({f})
        While pendientes.Count > 0
            Dim c = pendientes.Pop()
            If TypeOf c Is ToolStrip Then items.AddRange(CType(c, ToolStrip).Items.Cast(Of ToolStripItem))
            For Each h As Control In c.Controls : pendientes.Push(h) : Next
        End While
        Dim i = 0
        While i < items.Count
            If items(i).Text = texto Then Return items(i)
            Dim m = TryCast(items(i), ToolStripDropDownItem)
            If m IsNot Nothing Then items.AddRange(m.DropDownItems.Cast(Of ToolStripItem))
            i += 1
        End While
        Throw New ArgumentException("Sin menú " & texto)
    End Function

    ' Ejecuta el Sub Main del cliente con el guion; falla si un paso falla, si queda alguno o si se agota el tiempo.
    Public Sub Ejecutar(Optional ByVal segundos As Integer = 180)
        Dim limite = Date.Now.AddSeconds(segundos)
        Dim sinVentanas = Date.MinValue
        Dim esperas = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim visibles = Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList()
                               Dim arriba = If(visibles.LastOrDefault(Function(x) x.Modal), visibles.LastOrDefault())
                               If arriba Is Nothing Then
                                   ' Sin ventana a la vista el programa no puede seguir: se acaba, con el fallo si quedan pasos.
                                   sinVentanas = If(sinVentanas = Date.MinValue, Date.Now, sinVentanas)
                                   If _fallo IsNot Nothing OrElse Date.Now > limite OrElse (_pasos.Count = 0 AndAlso Date.Now > sinVentanas.AddSeconds(3)) Then
                                       If _fallo Is Nothing AndAlso _pasos.Count > 0 Then _fallo = New TimeoutException("Sin ventanas a la vista; vistos: " & String.Join(" | ", Vistos))
                                       Terminar()
                                   End If
                                   Return
                               End If
                               sinVentanas = Date.MinValue
                               If _fallo IsNot Nothing OrElse Date.Now > limite Then
                                   If _fallo Is Nothing Then _fallo = New TimeoutException("Esperando " & If(_pasos.Count > 0, _pasos.Peek().Key, "?") & "; arriba: " & arriba.GetType().Name & " " & arriba.Text & " " & If(TypeOf arriba Is Mensaje, TextoMensaje(arriba), ""))
                                   If arriba.Modal Then arriba.DialogResult = If(TypeOf arriba Is Mensaje, DialogResult.No, DialogResult.Cancel) Else arriba.BeginInvoke(New MethodInvoker(AddressOf arriba.Close))
                                   Return
                               End If
                               ' Un diálogo cerrado cuyo ShowDialog aún no ha vuelto (su bucle sigue en la pila): quien lo abrió no ha
                               ' leído todavía su resultado. Se espera unos pasos del temporizador, no más, porque una ventana modal
                               ' también puede ocultarse a propósito mientras abre otra.
                               Dim bucles = New StackTrace().GetFrames().Count(Function(m) m.GetMethod().Name = "ShowDialog" AndAlso m.GetMethod().DeclaringType Is GetType(Form) AndAlso m.GetMethod().GetParameters().Length = 1)
                               If bucles > visibles.Where(Function(x) x.Modal).Count() AndAlso esperas < 5 Then esperas += 1 : Return
                               esperas = 0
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
            BradeTo.D2.Cliente.Programa.Main()
        Finally
            t.Dispose()
        End Try
        If _fallo IsNot Nothing Then Throw New Exception("Fallo en el guion; vistos: " & String.Join(" | ", Vistos), _fallo)
        Assert.True(_pasos.Count = 0, "Pasos sin hacer: " & String.Join(", ", _pasos.Select(Function(p) p.Key)) & "; vistos: " & String.Join(" | ", Vistos))
    End Sub

    ' Mono a veces no sale del bucle del programa al cerrarse su ventana principal: el aviso de salida va a la ventana
    ' ya destruida. Se quita del contexto del hilo, y el aviso va a la ventana oculta de Mono.
    Private Shared Sub Terminar()
        Dim hilo = GetType(Form).Assembly.GetType("System.Windows.Forms.Application+MWFThread")
        If hilo IsNot Nothing Then
            Const B = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
            Dim contexto = CType(hilo.GetProperty("Context", B).GetValue(hilo.GetProperty("Current", B).GetValue(Nothing)), ApplicationContext)
            If contexto IsNot Nothing Then contexto.MainForm = Nothing
        End If
        Application.ExitThread()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _servicio.Detener()
        Try
            Directory.Delete(Carpeta, True)
        Catch
        End Try
    End Sub
End Class
