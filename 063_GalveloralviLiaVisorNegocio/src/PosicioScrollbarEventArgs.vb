''' <summary>
''' Carries the scrollbar positioning kind that VisorPagina sends to OnPosicionamentScrollbar
''' listeners.
''' </summary>
Public Class PosicioScrollbarEventArgs
    Inherits EventArgs

    Public tipusPosicionament As eTipusPosicionamentScrollbar

    Public Sub New(ByVal tipus As eTipusPosicionamentScrollbar)
        Me.tipusPosicionament = tipus
    End Sub
End Class
