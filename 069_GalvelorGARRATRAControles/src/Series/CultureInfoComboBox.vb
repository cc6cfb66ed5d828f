Imports System.ComponentModel

Namespace Series
<ToolboxItem(True)> Public Partial Class CultureInfoComboBox
    Inherits ComboBox

#Region " Constructors"
    Public Sub New()
        MyBase.New()
        MyBase.DisplayMember = "nombre"
        MyBase.ValueMember = "id"
        ' Every instance binds to the same cached table from CultureinfoDB.
        DataSource = CultureInfoDB.GetCultures
        Me.Sorted = True

    End Sub

#End Region

End Class
End Namespace
