' Reads a zip file from disk and unpacks it in memory into a dictionary of byte arrays.
Imports Galvelor.GARRATRA.Zip

Public Class clsComprimir

    Public Shared Function DescomprimirEnMemoria(ByVal rutaFichero As String) As Dictionary(Of String, Byte())
        Return MemoryZip.DesComprime(IO.File.ReadAllBytes(rutaFichero))
    End Function

End Class
