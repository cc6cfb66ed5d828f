Imports System.ComponentModel

Namespace Series
<ToolboxItem(True)> Public Partial Class CultureInfoComboBox
    Inherits ComboBox

#Region " Constructors"
    Public Sub New()
        MyBase.New()
        ' Only the designer's list style is taken: its owner-draw mode has no DrawItem handler and
        ' would leave the names blank.
        Me.DropDownStyle = ComboBoxStyle.DropDownList
        MyBase.DisplayMember = "nombre"
        MyBase.ValueMember = "id"
        ' Every instance binds to the same cached table from CultureinfoDB, through a view sorted by
        ' name: Sorted can't be used with a data source.
        DataSource = New DataView(CultureInfoDB.GetCultures, "", "nombre", DataViewRowState.CurrentRows)

    End Sub

#End Region

End Class
End Namespace
