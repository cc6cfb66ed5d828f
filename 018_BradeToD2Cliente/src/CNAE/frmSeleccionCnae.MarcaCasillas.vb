Namespace CNAE
Partial Class frmSeleccionCnae

    ''' <summary>
    ''' Marca en negrita, hasta el nivel dado del árbol, las agrupaciones y el CNAE (C2001) que tiene
    ''' el depósito, y despliega sus ramas para que se vean al abrir.
    ''' </summary>
    Private Sub MarcaCasillasCnaeAB(ByVal dep As Deposito, ByVal arbol As TreeView, ByVal nivel As Integer)
        Dim codigo As String = dep("C2001")
        If IsNumeric(codigo) Then codigo = CInt(codigo).ToString
        If codigo = "" Then Return
        For Each nodo As TreeNode In arbol.Nodes.Find(codigo, True)
            Dim actual As TreeNode = nodo
            While actual IsNot Nothing
                If actual.Level <= nivel OrElse actual Is nodo Then actual.NodeFont = New Font(arbol.Font, FontStyle.Bold)
                actual.Parent?.Expand()
                actual = actual.Parent
            End While
        Next
    End Sub

End Class
End Namespace
