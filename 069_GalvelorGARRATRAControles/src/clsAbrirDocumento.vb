''' <summary>
''' Abre un documento, una carpeta o una dirección web con el programa que el sistema tenga asociado.
''' </summary>
Public Class clsAbrirDocumento

    Public Shared Sub Abrir(ByVal ruta As String)
        ' En Linux, Process.Start de Mono sólo ejecuta programas: un documento, una carpeta o una
        ' dirección se le pasan a xdg-open, con las rutas escritas con "\" en la forma de Linux.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & ruta.Replace("\"c, "/"c) & """")
        Else
            Process.Start(ruta)
        End If
    End Sub

End Class
