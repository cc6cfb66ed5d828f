''' <summary>
''' Ventana de /PRESENTACIONTELEMATICA y /SUBSANACIONTELEMATICA: al mostrarse hace la presentación
''' (o la subsanación) con los datos que le da Main, que termina el proceso con su código de salida.
''' </summary>
Public Class frmPresentacion

    Public rutaZIP As String = ""
    Public pathFicheroPDF_Certificado As String = ""
    Public pathSalida As String = ""
    Public pathErrores As String = ""
    Public rutaCarpetaDeposito As String = ""
    Public esSubsanacion As Boolean
    Public ejerEntradaSubsanacion As String = ""
    Public numEntradaSubsanacion As String = ""
    Public referenciaSubsanacion As String = ""

    Private Sub frmPresentacion_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
        If esSubsanacion Then
            SubsanacionTelematica(rutaZIP, pathFicheroPDF_Certificado, pathSalida, pathErrores, rutaCarpetaDeposito,
                                  ejerEntradaSubsanacion, numEntradaSubsanacion, referenciaSubsanacion)
        Else
            PresentacionTelematica(rutaZIP, pathFicheroPDF_Certificado, pathSalida, pathErrores, rutaCarpetaDeposito)
        End If
    End Sub

End Class
