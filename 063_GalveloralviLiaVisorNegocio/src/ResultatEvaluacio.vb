''' <summary>
''' Result of EvaluaExpressioCalculadora. descripcioError stays empty when tipusResultat is
''' Correcte.
''' </summary>
Public Class ResultatEvaluacio
    Public Enum eResultatEvaluacio As Integer
        Correcte
        ErrorCompilant
        ErrorEvaluant
        Excepcio
    End Enum

    Public tipusResultat As eResultatEvaluacio
    Public descripcioError As String

    Public valor As Decimal
End Class
