' Loads the application directory settings for a given year from an XML file in the Windows folder
' and returns them as a one-row typed dataset. DameConfiguracion checks that the file exists and
' parses it. It then finds the AppDirs element and passes it to LlenaTablaAppDirs, which copies
' the three required child paths into a new row. Each failure raises an exception whose message
' comes from the Missatges resources. The row is added to the table only after every field is
' filled.
Imports System.Xml

Public Class ConfiguradorAppDirs
    Public Shared ReadOnly Property RutaFichero(ByVal ano As Integer) As String
        Get
            Return DameRutaFichero(ano)
        End Get
    End Property
    Public Shared Function DameConfiguracion(ByVal ano As Integer) As DSTConfigAppDirs
        ' Ruta del fichero de configuración
        Dim rutaFichero As String
        ' Recorrido de nodos
        Dim node As XmlNode
        ' Nombre del nodo consultado
        Dim nodeValue As String
        Dim ds As DSTConfigAppDirs
        Dim fila As DSTConfigAppDirs.APP_DIRSRow

        'Obtiene la ruta del fichero
        rutaFichero = DameRutaFichero(ano)
        If Not System.IO.File.Exists(rutaFichero) Then
            ' A missing file fails before any parsing is tried, with a distinct exception type
            ' that callers can catch.
            Throw New System.IO.FileNotFoundException(String.Format(My.Resources.Missatges.FicheroNoExiste, rutaFichero))
        End If

        Dim xmlDoc As New XmlDocument()
        Try
            xmlDoc.Load(rutaFichero)
        Catch ex As Exception
            ' The parse error is replaced by a generic message that names the file, and the
            ' original exception is not kept as the inner exception.
            Throw New Exception(String.Format(My.Resources.Missatges.FicheroIncorrecto, rutaFichero))
        End Try

        nodeValue = "AppDirs"
        ' This relative XPath, evaluated from the document node, matches only a root element named
        ' exactly AppDirs.
        node = xmlDoc.SelectSingleNode(nodeValue)
        If node Is Nothing Then
            Throw New Exception(String.Format(My.Resources.Missatges.NodoNoExiste, nodeValue, rutaFichero))
        End If
        
        ds = New DSTConfigAppDirs
        fila = ds.APP_DIRS.NewAPP_DIRSRow()
        ' If a child element is missing, the exception leaves before AddAPP_DIRSRow, so no partial
        ' row is ever returned.
        LlenaTablaAppDirs(node, fila, rutaFichero)
        ds.APP_DIRS.AddAPP_DIRSRow(fila)

        Return ds
    End Function
    ''' <summary>
    ''' Ano 7 gives the Windows folder plus "AppDirs7.xml"; the year is not padded. Where there is no
    ''' Windows folder the name is relative to the current directory.
    ''' </summary>
    Private Shared Function DameRutaFichero(ByVal ano As Integer) As String
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "AppDirs" & ano.ToString() & ".xml")
    End Function
    Private Shared Sub LlenaTablaAppDirs(ByVal node As XmlNode, ByRef fila As DSTConfigAppDirs.APP_DIRSRow, ByVal rutaFichero As String)

        ' Nombre del nodo al que se accede
        Dim nodeValue As String
        ' Nodo consultado
        Dim childNode As XmlNode

        nodeValue = "PathInstalacion"
        ' Only direct children of AppDirs are matched, and the text is stored without trimming or
        ' checking that the path exists.
        childNode = node.SelectSingleNode(nodeValue)
        If childNode Is Nothing Then
            Throw New Exception(String.Format(My.Resources.Missatges.NodoNoExiste, nodeValue, rutaFichero))
        End If
        fila.PATH_INSTALACION = childNode.InnerText

        nodeValue = "PathTrabajo"
        childNode = node.SelectSingleNode(nodeValue)
        If childNode Is Nothing Then
            Throw New Exception(String.Format(My.Resources.Missatges.NodoNoExiste, nodeValue, rutaFichero))
        End If
        fila.PATH_TRABAJO = childNode.InnerText

        nodeValue = "PathCDRom"
        childNode = node.SelectSingleNode(nodeValue)
        If childNode Is Nothing Then
            Throw New Exception(String.Format(My.Resources.Missatges.NodoNoExiste, nodeValue, rutaFichero))
        End If
        fila.PATH_CDROM = childNode.InnerText

    End Sub
End Class
