' Sustituto de la página de versiones publicadas (versionesD2.htm) que leen 018/054 ControlVersiones y 034
' ControlVersiones, que no se puede obtener. Escucha sólo en 127.0.0.1 y responde a cada GET con la página
' (XHTML) hecha con el fichero de versiones, leído en cada petición:
'   una línea por aplicación:  APLICACION=versión[|obligatoria (1 o 0)[|comentario]]   p. ej. D2_2025=1.0.0.0|1|Nueva
' Página: <body> con una línea "APLICACION=versión" por aplicación, <obligatoriedad> con "APLICACION=1" (o 0) y
' <comentarios> con "APLICACION=comentario", los dos fuera del <body> como los buscan los lectores.
' Arranque: mono ControlVersiones.exe <puerto> <fichero de versiones>.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Public Class Servicio
    Private ReadOnly _oyente As New HttpListener
    Private ReadOnly _fichero As String

    Public Sub New(ByVal puerto As Integer, ByVal ficheroVersiones As String)
        _fichero = ficheroVersiones
        _oyente.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
    End Sub

    Public Sub Iniciar()
        _oyente.Start()
        Dim hilo As New Threading.Thread(AddressOf Escuchar) With {.IsBackground = True}
        hilo.Start()
    End Sub

    Public Sub Detener()
        _oyente.Close()
    End Sub

    Private Sub Escuchar()
        While _oyente.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = _oyente.GetContext()
            Catch
                Return
            End Try
            Dim estado As Integer = 200
            Dim texto As String
            Try
                texto = Pagina()
            Catch ex As Exception
                estado = 500
                texto = "<html><body>" & WebUtility.HtmlEncode(ex.Message) & "</body></html>"
            End Try
            Dim datos = Encoding.UTF8.GetBytes(texto)
            ctx.Response.StatusCode = estado
            ctx.Response.ContentType = "text/html; charset=utf-8"
            ctx.Response.ContentLength64 = datos.Length
            ctx.Response.OutputStream.Write(datos, 0, datos.Length)
            ctx.Response.Close()
        End While
    End Sub

    ''' <summary>La página de versiones con lo que dice ahora el fichero.</summary>
    Public Function Pagina() As String
        Dim cuerpo As New XElement("body"), obligatoriedad As New XElement("obligatoriedad"), comentarios As New XElement("comentarios")
        For Each linea In File.ReadAllLines(_fichero).Where(Function(l) l.Contains("="))
            Dim aplicacion = linea.Substring(0, linea.IndexOf("="c)).Trim()
            Dim partes = linea.Substring(linea.IndexOf("="c) + 1).Split("|"c)
            cuerpo.Add(New XElement("p", aplicacion & "=" & partes(0).Trim()))
            If partes.Length > 1 Then obligatoriedad.Add(New XElement("p", aplicacion & "=" & partes(1).Trim()))
            If partes.Length > 2 Then comentarios.Add(New XElement("p", aplicacion & "=" & partes(2).Trim()))
        Next
        Return New XElement("html", New XElement("head", New XElement("title", "Versiones")), cuerpo, obligatoriedad, comentarios).ToString()
    End Function
End Class

Public Module Programa
    Public Sub Main(ByVal args As String())
        If args.Length < 2 Then
            Console.WriteLine("Uso: ControlVersiones.exe <puerto> <fichero de versiones>")
            Return
        End If
        Dim servicio As New Servicio(Integer.Parse(args(0)), args(1))
        servicio.Iniciar()
        Console.WriteLine("ControlVersiones en http://127.0.0.1:" & args(0) & "/ (versiones de " & args(1) & "); Intro para terminar.")
        ' Sin entrada (en segundo plano) sigue hasta que se le detiene.
        If Console.ReadLine() Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
        servicio.Detener()
    End Sub
End Module
