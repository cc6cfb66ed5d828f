Imports System.Windows.Forms
Imports System.Drawing
Imports BradeTo.GrafosTR.Desposito2InfoTR
''' <summary>
''' Handler abstracto con lógica "base"* 
''' de solo lectura y manejo de color:
''' las subclases publicas (Errores, Segura, Simulada)
''' se encargarán de binding y columnas.
''' </summary>
Public MustInherit Class TablaBaseHandler
    Implements ITablaHandler

    Protected ReadOnly _form As IAsistenteContext
    Protected ReadOnly _grid As DataGridView
    Protected ReadOnly _info As InfoParticipacionesTR
    Protected ReadOnly _colorEditable As Color

    ''' <summary>
    ''' Each concrete handler fills its own grid here. The base has no data source.
    ''' </summary>
    Public MustOverride Sub RefreshData() Implements ITablaHandler.RefreshData

    Protected Sub New(form As IAsistenteContext,
                      grid As DataGridView,
                      info As InfoParticipacionesTR,
                      colorEditable As Color)
        _form = form
        _grid = grid
        _info = info
        _colorEditable = colorEditable
    End Sub
    Public ReadOnly Property Grid As DataGridView Implements ITablaHandler.Grid
        Get
            Return _grid
        End Get
    End Property


    ''' <summary>
    ''' Subclasses define the columns, so automatic generation is turned off before any DataSource
    ''' is set.
    ''' </summary>
    Public Overridable Sub Setup() Implements ITablaHandler.Setup
        _grid.AutoGenerateColumns = False
        _grid.AllowUserToAddRows = False
        _grid.AllowUserToDeleteRows = False
    End Sub

    Public Overridable Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs) Implements ITablaHandler.OnCellBeginEdit
        ' las subclases editables harán override
    End Sub

    Public Overridable Sub OnCellEndEdit(e As DataGridViewCellEventArgs) Implements ITablaHandler.OnCellEndEdit
        ' las subclases editables harán override
    End Sub

    Public Overridable Sub OnCellFormatting(
        e As DataGridViewCellFormattingEventArgs
    ) Implements ITablaHandler.OnCellFormatting
        ' Por defecto pintamos en color editable (escrito/simulado)
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            e.CellStyle.BackColor = _colorEditable
        End If
    End Sub

    Protected Shared Function ParsePercent(
    value As Object, ByRef outValue As Double, ByRef err As String
) As Boolean
        ' Nothing becomes an empty string, which fails parsing. Parsing follows the current
        ' culture.
        If Not Double.TryParse(If(value Is Nothing, "", value.ToString()), outValue) Then
            err = "El valor debe ser numérico."
            Return False
        End If
        ' Rounding comes before the range check, so 100.004 becomes 100.00 and passes, and -0.004
        ' becomes 0 and passes.
        outValue = Math.Round(outValue, 2)
        If outValue < 0 OrElse outValue > 100 Then
            err = "El porcentaje debe estar entre 0 y 100."
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Base: exige porcentaje numérico 0–100
    ''' </summary>
    Public Overridable Function ValidateCellValue(
    value As Object, ByRef parsed As Double, ByRef err As String
) As Boolean Implements ITablaHandler.ValidateCellValue
        ' Subclasses can tighten this rule. err is only set when False is returned.
        Return ParsePercent(value, parsed, err)
    End Function

    ''' <summary>
    ''' Cada handler concreto pondrá su Text en el Label
    ''' </summary>
    Public Overridable Sub ApplyTitle(
        lbl As Label
    ) Implements ITablaHandler.ApplyTitle
        ' vacío en la base
    End Sub
    ''' <summary>
    ''' Permite especializaciones del la visualización 
    ''' acorde a contexto/info y asistente.
    ''' </summary>
    ''' <remarks>Se llama durante el Refresh del
    ''' formulario por si se ha modificado.</remarks>
    Public Overridable Sub RefrescarVisibilidadColumnas() Implements ITablaHandler.RefrescarVisibilidadColumnas

    End Sub

    Public Overridable Sub NoPermitirOrdenar() Implements ITablaHandler.NoPermitirOrdenar
        ' Only columns that exist at call time are affected, so call this after the columns are
        ' added.
        For Each col As DataGridViewColumn In _grid.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        _grid.AllowUserToOrderColumns = False
    End Sub

End Class
