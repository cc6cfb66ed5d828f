' Wraps the value one column takes in a data row as a selectable node, keeping the filter value
' apart from the text that ToString shows.
Namespace Rejilla.Agrupaciones
Friend Class clsNodoSelector

    Dim _texto As String
    Dim _valor As String
    Dim _columna As IColumna

    Friend Sub New(ByVal fila As DataRow, ByVal columna As IColumna)
        _columna = columna
        ' A missing row or column leaves both the text and the value empty.
        If fila Is Nothing OrElse columna Is Nothing Then
            _texto = ""
            _valor = ""
        Else
            Util.RellenaTextoValor(fila(columna.Nombre), columna, False, _valor, _texto)
        End If
    End Sub


    Friend Function ValorFiltro() As String
        Return _valor
    End Function

    Friend Function Columna() As IColumna
        Return _columna
    End Function

    Public Overrides Function ToString() As String
        Return _texto
    End Function
End Class
End Namespace
