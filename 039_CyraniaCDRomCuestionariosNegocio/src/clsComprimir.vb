Imports Galvelor.GARRATRA.Zip

Public Class clsComprimir

    ''' <summary>
    ''' Reads the whole file into memory. Missing or unreadable files raise the usual IO exceptions.
    ''' </summary>
    Public Shared Function DescomprimirEnMemoria(ByVal rutaFichero As String) As Dictionary(Of String, Byte())
        Dim oDicRes As Dictionary(Of String, Byte())

        oDicRes = MemoryZip.DesComprime(IO.File.ReadAllBytes(rutaFichero))

        Return oDicRes
    End Function

End Class
