''' <summary>
''' Llista d'objectes gràfics d'una pàgina, en l'ordre en què es pinten (el darrer queda a sobre).
''' </summary>
Public Class ObjectesGrafics
    Inherits List(Of ObjecteGrafic)

    Public Sub PintaObjectes(ByVal g As Graphics)
        For Each obj As ObjecteGrafic In Me
            obj.Pinta(g)
        Next
    End Sub

End Class
