Imports Galvelor.AlviLia

Public Class UtilesClaves
    ''' <summary>
    ''' For each field with a non-empty value, a leading "C" is stripped from its name. If the
    ''' dictionary has that bare code, the field's value is replaced in place. Names without the
    ''' prefix are matched unchanged, and empty fields are never touched.
    ''' </summary>
    Public Shared Sub CambiaValoresClaves(fv As FormulValor, listaClavesAnonimizadas As Dictionary(Of String, String))
        For Each campo As DictionaryEntry In fv
            Dim valorCampo As ValorCampExpr = CType(campo.Value, ValorCampExpr)
            If Not String.IsNullOrEmpty(valorCampo.ValStr) Then
                Dim nombre As String = valorCampo.Nom
                If nombre.StartsWith("C") Then
                    nombre = nombre.Substring(1)
                End If
                If listaClavesAnonimizadas.ContainsKey(nombre) Then
                    valorCampo.ValStr = listaClavesAnonimizadas(nombre)
                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds a bare code to value map from the fields with non-empty values. Dictionary.Add throws
    ''' if two field names reduce to the same code, such as "C12" and "12".
    ''' </summary>
    Public Shared Function DameListaClavesSinC(fv As FormulValor) As Dictionary(Of String, String)
        Dim listaClaves As New Dictionary(Of String, String)
        For Each campo As DictionaryEntry In fv
            Dim valorCampo As ValorCampExpr = CType(campo.Value, ValorCampExpr)
            If Not String.IsNullOrEmpty(valorCampo.ValStr) Then
                Dim nombre As String = valorCampo.Nom
                If nombre.StartsWith("C") Then
                    nombre = nombre.Substring(1)
                End If
                listaClaves.Add(nombre, valorCampo.ValStr)
            End If
        Next
        Return listaClaves
    End Function
End Class
