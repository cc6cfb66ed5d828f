Imports System.IO
Imports System.Xml.Linq


Public Class PresentacionTelematica

#Region "Obtención de nombres de fichero"
    ''' <summary>
    ''' Pads registro with zeros to at least five characters, then appends CIF, the exercise digits,
    ''' and 'c' for consolidated or '0' otherwise. For example, registro '123', CIF 'X' and exercise
    ''' 7 give '00123X70'. Longer registros are not cut.
    ''' </summary>
    Public Shared Function ObtenerReferencia(registro As String, esConsolidado As Boolean, CIF As String, Ejercicio As Integer) As String
        registro = registro.PadLeft(5, "0"c)
        Dim ref As String
        ref = registro & CIF & Ejercicio
        If esConsolidado Then
            ref = ref + "c"
        Else
            ref = ref + "0"
        End If

        Return ref

    End Function

    Public Shared Function ObtenerNombreXMLEnvio(registro As String, esConsolidado As Boolean, CIF As String, Ejercicio As Integer) As String
        Return ObtenerReferencia(registro, esConsolidado, CIF, Ejercicio) & ".xml"
    End Function

    ''' <summary>
    ''' The send and return file names share this reference, so a return file pairs with its send
    ''' file by base name.
    ''' </summary>
    Public Shared Function ObtenerNombreXMLRetorno(registro As String, esConsolidado As Boolean, CIF As String, Ejercicio As Integer) As String
        Return ObtenerReferencia(registro, esConsolidado, CIF, Ejercicio) & ".retorno.xml"
    End Function

#End Region

#Region "Lecutra de un xml de respuesta"

    ''' <summary>
    ''' Consultar el xml de retorno y obtener la indicación de si es reintentable o no
    ''' </summary>
    Public Shared Function EsReintentable(pathFicheroRespuesta As String, ByRef infRespuesta As InfoRespuesta) As Boolean
        ' Returns False when the file is missing or cannot be loaded or read. infRespuesta is
        ' assigned only after a successful parse; otherwise the caller's object is left as it was
        ' passed.
        Dim bRes As Boolean
        Try

            If Not System.IO.File.Exists(pathFicheroRespuesta) Then
                Return False
            End If

            Dim doc As XDocument = XDocument.Load(pathFicheroRespuesta)

            infRespuesta = RespuestaEnvio.ConsultarXML(doc)
            bRes = infRespuesta.Reintentable

        Catch ex As Exception
            bRes = False

        End Try

        Return bRes

    End Function

#End Region


End Class
