' Reads the latest published version of the D2 application from a page fetched over HTTP, either
' directly or through a proxy with credentials. The page is parsed as XML. Children of body, and
' of the optional obligatoriedad and comentarios elements, carry "key=value" text. The entries
' whose key is "D2_" plus the exercise year become the version, the mandatory flag and the
' comments of a clsVersion. EsUltimaVersion then compares a dotted current version against that
' result.
Imports System.Xml
Imports System.IO
Imports System.Net

Public Class ControlVersiones

    'http://www.codeproject.com/KB/string/xmlparsing.aspx
    Public Shared Function DameUltimaVersionD2() As clsVersion
        Dim ultimoHtmlVersiones As String
        Dim ejercicio As Integer


        ' The URL comes from settings. A reply other than 200 yields an empty string, which
        ' XmlDocument.LoadXml rejects with an exception further down.
        ultimoHtmlVersiones = PeticionWeb(My.Settings.urlVersionesHtml)

        ejercicio = BradeTo.D2.Utiles.Constantes.EjercicioAplicacion

        ' The key joins a prefix and the exercise number, so exercise 2024 looks up "D2_2024".
        Return DameVersionAplicativo(ultimoHtmlVersiones, "D2_" & ejercicio)
    End Function

    ''' <summary>
    ''' Does the same lookup as the overload above, but through a proxy built from these values,
    ''' with a 15-second timeout instead of 7.
    ''' </summary>
    Public Shared Function DameUltimaVersionD2(ByVal direccionProxy As String, _
                                              ByVal puerto As Integer, _
                                              ByVal usuario As String, _
                                              ByVal contraseña As String) As clsVersion
        Dim ultimoHtmlVersiones As String
        Dim ejercicio As Integer


        ultimoHtmlVersiones = PeticionWebProxy(My.Settings.urlVersionesHtml, direccionProxy, puerto, usuario, contraseña)

        ejercicio = BradeTo.D2.Utiles.Constantes.EjercicioAplicacion

        Return DameVersionAplicativo(ultimoHtmlVersiones, "D2_" & ejercicio)
    End Function

    Public Shared Function EsUltimaVersion(ByVal versionActual As String, _
                                           ByVal versionUltima As String) As Boolean
        Dim vActual() As String
        Dim vUltima() As String

        If Not versionActual = versionUltima Then
            vActual = versionActual.Split(".")
            vUltima = versionUltima.Split(".")

            If CInt(vUltima(0)) > CInt(vActual(0)) Then
                Return False
            ElseIf CInt(vUltima(0)) = CInt(vActual(0)) Then
                If CInt(vUltima(1)) > CInt(vActual(1)) Then
                    Return False
                ElseIf CInt(vUltima(1)) = CInt(vActual(1)) Then
                    If CInt(vUltima(2)) > CInt(vActual(2)) Then
                        Return False
                    ElseIf CInt(vUltima(2)) = CInt(vActual(2)) Then
                        If CInt(vUltima(3)) > CInt(vActual(3)) Then
                            Return False
                        End If
                    End If
                End If
            End If
        End If

        Return True
    End Function

    Private Shared Function DameVersionAplicativo(ByVal html As String, ByVal aplicacion As String) As clsVersion
        Dim clsVersiones As clsVersion

        clsVersiones = DameVersionHTML(html, aplicacion)

        Return clsVersiones
    End Function


    Private Shared Function PeticionWeb(ByVal URL As String) As String

        Dim web As HttpWebRequest
        Dim response As HttpWebResponse = Nothing
        Dim readStream As StreamReader
        Dim htm As String

        htm = ""

        ' The 7000 ms timeout bounds the wait for this direct request.
        web = CType(WebRequest.Create(URL), HttpWebRequest)
        web.Accept = "*/*"
        web.AllowAutoRedirect = True
        web.UserAgent = "http_requester/0.1"
        web.Timeout = 7000
        web.Method = "GET"

        ' GetResponse sits before the Try, so the Finally only has to close a response that was
        ' actually obtained.
        response = CType(web.GetResponse, HttpWebResponse)
        Try

        If response.StatusCode = HttpStatusCode.OK Then
            readStream = New StreamReader(response.GetResponseStream)
            htm = readStream.ReadToEnd
        End If

        Finally
        response.Close()
        End Try

        PeticionWeb = htm

    End Function

    Private Shared Function PeticionWebProxy(ByVal URL As String, _
                                             ByVal direccionProxy As String, _
                                             ByVal puerto As Integer, _
                                             ByVal username As String, _
                                             ByVal password As String) As String

        Dim web As HttpWebRequest
        Dim response As HttpWebResponse = Nothing
        Dim readStream As StreamReader
        Dim htm As String
        Dim direccion As Uri
        Dim prox As WebProxy

        htm = ""
        direccionProxy = direccionProxy.ToLower().Replace("http://", "")

        direccion = New Uri("http://" & direccionProxy & ":" & puerto & "/")
        prox = New Net.WebProxy()
        prox.Address = direccion
        ' The credentials are given to the proxy, not to the target server.
        prox.Credentials = New System.Net.NetworkCredential(username, password)

        web = CType(WebRequest.Create(URL), HttpWebRequest)
        web.Accept = "*/*"
        web.AllowAutoRedirect = True
        web.UserAgent = "http_requester/0.1"
        web.Timeout = 15000
        web.Method = "GET"
        web.Proxy = prox

        response = CType(web.GetResponse, HttpWebResponse)
        Try

        If response.StatusCode = HttpStatusCode.OK Then
            readStream = New StreamReader(response.GetResponseStream)
            htm = readStream.ReadToEnd
        End If

        Finally
        response.Close()
        End Try

        Return htm

    End Function

    Private Shared Function DameVersiones(ByVal str As String) As Dictionary(Of String, String)
        Dim xml As New XmlDocument
        xml.LoadXml(str)

        Dim root As XmlNode
        root = xml.SelectSingleNode("//body")

        Dim lista As New Dictionary(Of String, String)

        For Each n As XmlNode In root.ChildNodes
            Dim linea As String
            linea = n.InnerText

            If linea.Contains("=") Then
                Dim aOpcion() As String = linea.Split("=")
                lista.Add(aOpcion(0), aOpcion(1))
            End If
        Next

        Return lista

    End Function

    Private Shared Function DameVersionHTML(ByVal str As String, ByVal aplicacion As String) As clsVersion
        Dim xml As New XmlDocument
        xml.LoadXml(str)

        Dim root As XmlNode
        root = xml.SelectSingleNode("//body")

        Dim versionWeb As String
        ' Defaults to the running assembly's version. If the key is absent, the result equals the
        ' current version and EsUltimaVersion reports it as up to date.
        versionWeb = My.Application.Info.Version.ToString

        Dim obligatoriedad As Boolean
        obligatoriedad = False
        Dim comentarios As String
        comentarios = ""

        For Each n As XmlNode In root.ChildNodes
            Dim linea As String
            linea = n.InnerText

            ' Each child's InnerText is split on "="; only the part after the first "=" is used,
            ' so anything past a second "=" is dropped.
            If linea.Contains("=") Then
                Dim aOpcion() As String = linea.Split("=")

                ' If the key appears several times, the last occurrence wins.
                If aOpcion(0) = aplicacion Then
                    versionWeb = aOpcion(1)
                End If
            End If
        Next

        'OBLIGATORIEDAD
        root = xml.SelectSingleNode("//obligatoriedad")
        ' If the section is missing, the method keeps obligatoriedad False.
        If Not root Is Nothing Then
            For Each n As XmlNode In root.ChildNodes
                Dim linea As String
                linea = n.InnerText

                If linea.Contains("=") Then
                    Dim aOpcion() As String = linea.Split("=")

                    If aOpcion(0) = aplicacion Then
                        ' Only the exact value "1" marks the update as mandatory; any other text
                        ' means not mandatory.
                        obligatoriedad = aOpcion(1) = "1"
                    End If
                End If
            Next
        End If

        'COMENTARIOS
        root = xml.SelectSingleNode("//comentarios")
        If Not root Is Nothing Then
            For Each n As XmlNode In root.ChildNodes
                Dim linea As String
                linea = n.InnerText

                If linea.Contains("=") Then
                    Dim aOpcion() As String = linea.Split("=")

                    If aOpcion(0) = aplicacion Then
                        ' Several matching comment lines are joined with CRLF in document order.
                        If Not comentarios = "" Then
                            comentarios += vbCrLf
                        End If
                        comentarios += aOpcion(1)
                    End If
                End If
            Next
        End If

        ' Also returns the key searched, so callers can tell which application entry was read.
        Return New clsVersion(aplicacion, versionWeb, obligatoriedad, comentarios)

    End Function


End Class
