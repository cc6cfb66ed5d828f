''' <summary>
''' Outcome of evaluating a calculator expression: its kind, an error text (empty when there is no
''' error) and the Decimal value.
''' </summary>
Public Class ResultatEvaluacio
    Public Enum eResultatEvaluacio As Integer
        Correcte
        ErrorCompilant
        ErrorEvaluant
        Excepcio
        ' Other spellings used by the calculator
        Ok = Correcte
        AmbExit = Correcte
        ErrorCompilacio = ErrorCompilant
        ErrorEvaluacio = ErrorEvaluant
    End Enum

    Public tipusResultat As eResultatEvaluacio
    Public descripcioError As String

    Public valor As Decimal
End Class
