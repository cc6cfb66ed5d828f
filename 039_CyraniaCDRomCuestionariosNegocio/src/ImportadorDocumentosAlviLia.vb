Imports System.Xml
Imports System.IO
Imports System.Globalization
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class ImportadorDocumentosAlviLia
    Implements IImportadorDocumentos

    ''' <summary>
    ''' Holds the attachment XML; CargaDatosFichero replaces it on each load, and
    ''' DescargaDocumentosCuestionario clears it.
    ''' </summary>
    Private _datosAdjuntos As XmlDocument
    ''' <summary>
    ''' CompruebaDatosCargados checks this flag before every query. If loading throws, the flag is
    ''' not set.
    ''' </summary>
    Private _datosAdjuntosCargados As Boolean = False

    ''' <summary>
    ''' A missing file still leaves an empty document and marks the data as loaded, so the count
    ''' is 0 rather than an error.
    ''' </summary>
    Public Sub CargaDocumentosCuestionario(ByVal idCuest As IDInstCuest) Implements IImportadorDocumentos.CargaDocumentosCuestionario
        Dim rutaEmpresa As String = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
        ' The data folder and the file name are joined by plain concatenation, with no separator
        ' added between them.
        CargaDatosFichero(rutaEmpresa & clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.FicherosAdjuntos, idCuest), _datosAdjuntos)
        _datosAdjuntosCargados = True
    End Sub

    ''' <summary>
    ''' After unloading, every query throws until the data is loaded again.
    ''' </summary>
    Public Sub DescargaDocumentosCuestionario() Implements IImportadorDocumentos.DescargaDocumentosCuestionario
        _datosAdjuntos = Nothing
        _datosAdjuntosCargados = False
    End Sub

    Public Function ObtenerNumAdjuntos() As Integer Implements IImportadorDocumentos.ObtenerNumAdjuntos
        CompruebaDatosCargados()

        ' An empty document has no matching nodes, so the count is 0.
        Return _datosAdjuntos.SelectNodes("/miroRen/evneniaAttachments/evneniaAttachment").Count
    End Function

    Public Function ObtenerAdjunto(ByVal orden As Integer, ByRef nombreFichero As String, ByRef tamano As Integer, ByRef fechaFichero As Date, ByRef categoria As String) As Byte() Implements IImportadorDocumentos.ObtenerAdjunto
        CompruebaDatosCargados()

        ' Uses the same XPath as ObtenerNumAdjuntos, so an index taken from that count selects the
        ' same element, in document order.
        Dim nodos As XmlNodeList = _datosAdjuntos.SelectNodes("/miroRen/evneniaAttachments/evneniaAttachment")

        ' Valid positions run from 0 to ObtenerNumAdjuntos() - 1.
        If orden < 0 OrElse orden >= nodos.Count Then
            Throw New Exception(My.Resources.Missatges.IndiceNodoFueraRango + " " + orden.ToString)
        End If

        Dim nodo As XmlNode = nodos.Item(orden)

        ' The ByRef outputs are assigned one by one, so a later failure leaves earlier ones
        ' already written.
        nombreFichero = nodo.Attributes.ItemOf("evneniaAttachmentName").InnerText
        Dim sTamano As String = nodo.Attributes.ItemOf("evneniaAttachmentSize").InnerText
        Dim iTamano As Double
        ' A non-numeric or missing size value yields 0.
        If Double.TryParse(sTamano, iTamano) AndAlso iTamano >= Integer.MinValue AndAlso iTamano <= Integer.MaxValue Then
            tamano = Convert.ToInt32(iTamano)
        Else
            tamano = 0
        End If
        fechaFichero = ConvertirVCal2DateTime(nodo.Attributes.ItemOf("evneniaAttachmentDate").InnerText)
        categoria = nodo.Attributes.ItemOf("evneniaAttachmentCategoria").InnerText

        ' The element text is the file content in Base64. Invalid Base64 throws after all outputs
        ' are set.
        Return Convert.FromBase64String(nodo.InnerText)
    End Function

    ''' <summary>
    ''' The document is passed ByRef, so the caller's field receives the new document even when the
    ''' file is absent.
    ''' </summary>
    Private Sub CargaDatosFichero(ByVal rutaFichero As String, ByRef doc As XmlDocument)
        doc = New XmlDocument
        If File.Exists(rutaFichero) Then
            doc.Load(rutaFichero)
        End If
    End Sub

    Private Sub CompruebaDatosCargados()
        If Not _datosAdjuntosCargados Then
            Throw New Exception(My.Resources.Missatges.DatosCuestionarioNoCargados)
        End If
    End Sub

    Private Function ConvertirVCal2DateTime(ByVal sFecha As String) As Date
        Dim fecha As Date = New Date

        ' The format must match exactly, so a value with fractional seconds or a zone suffix fails
        ' and takes the fallback.
        If Not Date.TryParseExact(sFecha, "yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, fecha) Then
            ' An unparsable date falls back to the current time instead of failing the import.
            fecha = Date.Now
        End If

        Return fecha
    End Function

End Class
