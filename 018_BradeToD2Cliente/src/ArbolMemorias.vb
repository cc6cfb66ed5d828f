Public Class ArbolMemorias
    Inherits System.Windows.Forms.TreeView

    ''' <summary>
    ''' Clears the tree before adding nodes, so a repeat call rebuilds it and never duplicates
    ''' the "Apartados" root. The fourteen section titles are fixed text, added in display
    ''' order.
    ''' </summary>
    Public Sub CargarApartados()
        Me.Nodes.Clear()
        Dim v As TreeNode = Me.Nodes.Add("Apartados")
        v.Nodes.Add("Ap. 1 - Actividad de la empresa")
        v.Nodes.Add("Ap. 2 - Bases de presentación de las cuentas anuales")
        v.Nodes.Add("Ap. 3 - Aplicación de resultados")
        v.Nodes.Add("Ap. 4 - Normas de registro y valoración")
        v.Nodes.Add("Ap. 5 - Inmovilizado material, intangible e inversiones inmobiliarias")
        v.Nodes.Add("Ap. 6 - Activos financieros")
        v.Nodes.Add("Ap. 7 - Pasivos financieros")
        v.Nodes.Add("Ap. 8 - Fondos propios")
        v.Nodes.Add("Ap. 9 - Situación fiscal")
        v.Nodes.Add("Ap. 10 - Ingresos y gastos")
        v.Nodes.Add("Ap. 11 - Subvenciones, donaciones y legados")
        v.Nodes.Add("Ap. 12 - Operaciones con partes vinculadas")
        v.Nodes.Add("Ap. 13 - Otra información")
        v.Nodes.Add("Ap. 14 - Información sobre medio ambiente")
        v.Expand()
    End Sub

End Class
