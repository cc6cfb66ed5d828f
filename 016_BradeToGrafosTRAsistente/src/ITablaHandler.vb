Imports System.Windows.Forms

''' <summary>
''' Interfaz que define el contrato mínimo para trabajar con un grid
''' de participaciones: setup, refresco de datos, edición y formato de celdas.
''' </summary>
Public Interface ITablaHandler
    ReadOnly Property Grid As DataGridView
    Sub Setup()
    Sub RefreshData()
    Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
    Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
    Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
    Sub ApplyTitle(lbl As Label)
    Sub RefrescarVisibilidadColumnas()
    ''' <summary>
    ''' TablaTodasHandler shows err and restores the cell on False; on True it stores parsed.
    ''' </summary>
    Function ValidateCellValue(ByVal value As Object, ByRef parsed As Double, ByRef err As String) As Boolean
    Sub NoPermitirOrdenar()
End Interface
