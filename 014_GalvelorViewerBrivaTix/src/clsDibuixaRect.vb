''' <summary>
''' Rectángulo elástico (rubber band) de la selección: se dibuja en XOR con
''' ControlPaint.DrawReversibleFrame, en coordenadas de pantalla del control, así que dibujarlo
''' otra vez con los mismos puntos lo borra.
''' </summary>
Public Class clsDibuixaRect

    Private _control As Control

    Public Sub New(ByVal control As Control)
        _control = control
    End Sub

    ''' <summary>
    ''' (x1, y1) y (x2, y2) son dos esquinas opuestas en coordenadas del control, en cualquier
    ''' orden. g es la superficie del control; el marco reversible se dibuja en la pantalla.
    ''' </summary>
    Public Sub DrawXORRectangle(ByVal g As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Dim r As Rectangle = Rectangle.FromLTRB(Math.Min(x1, x2), Math.Min(y1, y2), Math.Max(x1, x2), Math.Max(y1, y2))
        ControlPaint.DrawReversibleFrame(_control.RectangleToScreen(r), Color.Black, FrameStyle.Dashed)
    End Sub

End Class
