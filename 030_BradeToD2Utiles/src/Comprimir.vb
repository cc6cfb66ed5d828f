' Thin static wrappers that pass XML documents and named in-memory streams to the MemoryZip
' library for compression and decompression. They add no logic of their own, only fixed arguments.
Imports System.IO
Imports Galvelor.GARRATRA.Zip

Public Class Comprimir
    
    Public Shared Function XML_Zip_B64(ByVal xml As System.Xml.XmlDocument) As String

        ' A fixed entry name and the top compression level, 9, are passed, so callers choose
        ' neither.
        Return Galvelor.GARRATRA.Zip.MemoryZip.ComprimeXml(xml, "CODIGO2D.XML", 9)

    End Function

    Public Shared Sub ComprimirEnMemoria(ByVal dic As Dictionary(Of String, System.IO.Stream), ByVal nivelComp As Integer, ByVal strmDestino As IO.Stream)
        Galvelor.GARRATRA.Zip.MemoryZip.Comprime(dic, nivelComp, strmDestino)
    End Sub

    Public Shared Function DescomprimirEnMemoria(ByVal inStream As IO.Stream) As Dictionary(Of String, Byte())
        ' Entries are keyed by their path inside the archive.
        Return Galvelor.GARRATRA.Zip.MemoryZip.DesComprime(inStream)
    End Function

End Class
