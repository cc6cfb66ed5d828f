''' <summary>
''' A TreeView that, through CargarApartados, shows a fixed list of fourteen numbered sections under
''' a single root node labelled "Apartados".
''' </summary>
Public Class ArbolMemorias
    Inherits System.Windows.Forms.TreeView

    Public Sub CargarApartados()
        ' Clearing first makes the method repeatable: calling it again rebuilds the same single
        ' root instead of adding a second "Apartados" node beside the first.
        Me.Nodes.Clear()
        Dim nodoApartados As TreeNode = Me.Nodes.Add("Apartados")
        nodoApartados.Nodes.Add("Ap. 1 - Actividad de la empresa")
        nodoApartados.Nodes.Add("Ap. 2 - Bases de presentación de las cuentas anuales")
        nodoApartados.Nodes.Add("Ap. 3 - Aplicación de resultados")
        nodoApartados.Nodes.Add("Ap. 4 - Normas de registro y valoración")
        nodoApartados.Nodes.Add("Ap. 5 - Inmovilizado material, intangible e inversiones inmobiliarias")
        nodoApartados.Nodes.Add("Ap. 6 - Activos financieros")
        nodoApartados.Nodes.Add("Ap. 7 - Pasivos financieros")
        nodoApartados.Nodes.Add("Ap. 8 - Fondos propios")
        nodoApartados.Nodes.Add("Ap. 9 - Situación fiscal")
        nodoApartados.Nodes.Add("Ap. 10 - Ingresos y gastos")
        nodoApartados.Nodes.Add("Ap. 11 - Subvenciones, donaciones y legados")
        nodoApartados.Nodes.Add("Ap. 12 - Operaciones con partes vinculadas")
        nodoApartados.Nodes.Add("Ap. 13 - Otra información")
        nodoApartados.Nodes.Add("Ap. 14 - Información sobre medio ambiente")
        ' Only the root is expanded, which is enough to show its fourteen children without the
        ' user opening it.
        nodoApartados.Expand()
    End Sub

End Class
