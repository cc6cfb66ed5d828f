' Collects a questionnaire's attached files into one XML document and saves it to the company's
' data folder. Each file becomes an evneniaAttachment element, with its metadata in attributes and
' its bytes as Base64 text. IniciarDocumentosCuestionario must run first, because it sets the id,
' the folder and the document with header data. Each EstablecerAdjunto call then appends one
' entry, in call order. FinalizarDocumentosCuestionario writes the file and returns its full path.
Imports System.IO
Imports System.Xml
Imports System.Globalization
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class ExportadorDocumentosAlviLia
    Implements IExportadorDocumentos

    Private _datosAdjuntos As XmlDocument
    Private _rutaEmpresa As String
    Private _idCuest As IDInstCuest

    Public Sub EstablecerAdjunto(ByVal nombreFichero As String, ByVal tamano As Integer, ByVal fechaFichero As Date, ByVal categoria As String, ByVal modificado As Boolean, ByVal contenidoFichero() As Byte) Implements IExportadorDocumentos.EstablecerAdjunto
        ' The evneniaAttachments node exists only after IniciarDocumentosCuestionario. Before
        ' that, nodoPadre is Nothing.
        Dim nodoPadre As XmlNode = _datosAdjuntos.SelectSingleNode("/miroRen/evneniaAttachments")
        Dim nodoAdjunto As XmlElement = _datosAdjuntos.CreateElement("evneniaAttachment")

        nodoAdjunto.SetAttribute("evneniaAttachmentName", nombreFichero)
        ' Path and link are always written empty, and the modifiable flag is always "1", whatever
        ' the caller passes.
        nodoAdjunto.SetAttribute("evneniaAttachmentPath", String.Empty)
        ' Uses the same invariant format that ImportadorDocumentosAlviLia parses. Any other
        ' format would be read back as the current time.
        nodoAdjunto.SetAttribute("evneniaAttachmentDate", ConvertirDateTime2VCal(fechaFichero))
        ' The size is written as the caller gives it and is not checked against the length of
        ' contenidoFichero.
        nodoAdjunto.SetAttribute("evneniaAttachmentSize", tamano.ToString)
        nodoAdjunto.SetAttribute("evneniaAttachmentLink", String.Empty)
        ' The Boolean is stored as the text "1" or "0", not as True/False.
        If modificado Then
            nodoAdjunto.SetAttribute("evneniaAttachmentModificat", "1")
        Else
            nodoAdjunto.SetAttribute("evneniaAttachmentModificat", "0")
        End If
        nodoAdjunto.SetAttribute("evneniaAttachmentModificable", "1")
        nodoAdjunto.SetAttribute("evneniaAttachmentCategoria", categoria)
        ' Base64 with a line break every 76 characters. For example, 100 bytes become 34 groups of
        ' 4, which is 136 characters split over two lines. A Nothing array throws
        ' ArgumentNullException.
        nodoAdjunto.InnerText = Convert.ToBase64String(contenidoFichero, Base64FormattingOptions.InsertLineBreaks)

        nodoPadre.AppendChild(nodoAdjunto)

    End Sub

    Public Sub IniciarDocumentosCuestionario(ByVal idCuest As IDInstCuest, ByVal form As Galvelor.alviLia.MiroRen.Formul) Implements IExportadorDocumentos.IniciarDocumentosCuestionario
        _idCuest = idCuest
        _rutaEmpresa = clsComunesAlviLia.ObtenerRutaDatos(_idCuest)
        _datosAdjuntos = clsComunesAlviLia.CreaXmlDocumentoCuestionario("miroRen")
        clsComunesAlviLia.CreaDatosCabecera(_datosAdjuntos, _idCuest, form)

        'Creamos la sección de adjuntos
        Dim adjuntos As XmlElement = _datosAdjuntos.CreateElement("evneniaAttachments")

        _datosAdjuntos.DocumentElement.AppendChild(adjuntos)
    End Sub

    Private Function ConvertirDateTime2VCal(ByVal fecha As Date) As String
        ' The format has no fractional seconds and no offset, so milliseconds and the Kind are
        ' lost. A time of 9:05:03 PM is written as ...T21:05:03, using 24-hour time under any
        ' culture.
        Return fecha.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    Public Function FinalizarDocumentosCuestionario() As String Implements IExportadorDocumentos.FinalizarDocumentosCuestionario
        ' The name is concatenated to the folder with &, so the folder text must end in a
        ' separator.
        Dim ruta As String = _rutaEmpresa & clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.FicherosAdjuntos, _idCuest)

        Using writer = New System.IO.StreamWriter(ruta)
            _datosAdjuntos.Save(writer)
        End Using

        ' The full path is returned so callers can use the written file without rebuilding its
        ' name.
        Return ruta
    End Function

End Class
