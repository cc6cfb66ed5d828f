' Numeric text box for a keyed field. Arrow keys move the caret inside the text and pass to the
' next editor in the grid only at the text's edge. F1 opens the field's help dialog. Before focus
' moves, TratarRangos may add a minus sign and ValidarValorCampo checks that the value is numeric
' and within the minimum and maximum in _propiedadesEdit. _cambiandoFocus is shared between the
' navigation code and the Validating handler so that the value is checked only once during a move
' made by the code.
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports BradeTo.D2.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles

Namespace ControlesPopUps
Public Class usrTxtEditClave
    Inherits TextoNumerico

#Region "Attributes"

    ''' <summary>
    ''' True only while TractaMovimentCamps moves focus itself, so Validating skips its own check
    ''' and does not show the dialogs a second time.
    ''' </summary>
    Private _cambiandoFocus As Boolean = False

    Private _clave As String
    ''' <summary>
    ''' Holds the range limits and help data read by TratarRangos and ValidarValorCampo and passed
    ''' to frmAjudaCamp.
    ''' </summary>
    Private _propiedadesEdit As stPropiedadesEdit

#End Region

#Region " Constructor "

    Public Sub New()

        ' El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

#End Region

#Region "Propietats"

    Public Property PropiedadesEdit() As stPropiedadesEdit
        Get
            Return _propiedadesEdit
        End Get
        Set(ByVal value As stPropiedadesEdit)
            _propiedadesEdit = value
        End Set
    End Property

    Public Property Clave() As String
        Get
            Return _clave
        End Get
        Set(ByVal value As String)
            _clave = value
        End Set
    End Property

#End Region

#Region "Events de teclat"

    Private Sub usrTxtEditClave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim tecla As Keys
        Dim valor As String

        valor = Text
        tecla = e.KeyData

        ' The empty branches leave the caret keys to the text box. Right navigates only when the
        ' caret is at the end (text "12", caret at 2). Left navigates only at position 0, unless
        ' all of the non-empty text is selected. Every other key goes to TractaMovimentCamps.
        If tecla = Keys.Right AndAlso Me.SelectionStart <> valor.Length Then
        ElseIf tecla = Keys.Left AndAlso Not (Me.SelectionStart = 0 AndAlso (Me.SelectionLength <> valor.Length OrElse valor.Length <= 0)) Then
        Else
            TractaMovimentCamps(e.KeyData)
        End If

    End Sub

    Private Sub TractaMovimentCamps(ByVal keyData As Keys)

        If keyData = Keys.F1 Then
            Using f As frmAjudaCamp = New frmAjudaCamp(_propiedadesEdit, frmAjudaCamp.eModeDialegAjuda.Informatiu)
                f.ShowDialog(Me)
            End Using
            Exit Sub
        End If

        ' Grid navigation works only when the parent is a TableLayoutPanel.
        If TypeOf Me.Parent Is TableLayoutPanel Then

            Dim tableLayout As TableLayoutPanel
            Dim actualRow As Integer
            Dim actualColumn As Integer
            Dim nextRow As Integer
            Dim nextColumn As Integer
            Dim nextControl As System.Windows.Forms.Control

            tableLayout = Me.Parent
            actualRow = tableLayout.GetRow(Me)
            actualColumn = tableLayout.GetColumn(Me)
            nextRow = actualRow
            nextColumn = actualColumn

            ' KeyData includes modifiers, so Shift+Right and other keys fall into Case Else and do
            ' nothing.
            Select Case keyData
                Case Keys.Down
                    nextRow = actualRow + 1
                Case Keys.Up
                    nextRow = actualRow - 1
                Case Keys.Left
                    nextColumn = actualColumn - 1
                Case Keys.Right
                    nextColumn = actualColumn + 1
                Case Else
                    Exit Sub
            End Select

            ' Up from row 0 becomes -1 and is clamped back to 0, which is the same cell. That cell
            ' resolves to Me, so nothing happens.
            If nextRow < 0 Then nextRow = 0
            If nextColumn < 0 Then nextColumn = 0

            ' A cell with no control gives Nothing, which fails the type test below.
            If nextRow > tableLayout.RowCount Then nextRow = actualRow
            If nextColumn > tableLayout.ColumnCount Then nextColumn = actualColumn
            nextControl = tableLayout.GetControlFromPosition(nextColumn, nextRow)
            If (TypeOf nextControl Is usrTxtEditClave) OrElse (TypeOf nextControl Is usrTxtEditClaveTexto) Then
                If nextControl IsNot Me Then
                    ' The flag is set before Select and Focus because leaving raises Validating
                    ' here. This code validates explicitly instead, and an invalid value keeps the
                    ' focus in place.
                    _cambiandoFocus = True
                    TratarRangos()
                    If Me.ValidarValorCampo Then
                        nextControl.Select()
                        nextControl.Focus()
                    End If
                    _cambiandoFocus = False
                End If
            End If
        End If

    End Sub

#End Region

#Region "Validaciones"

    ''' <summary>
    ''' Applies the sign rule when focus leaves by mouse or Tab, not only by arrow keys.
    ''' </summary>
    Private Sub usrTxtEditClave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Me.TratarRangos()
    End Sub

    Private Sub usrTxtEditClave_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

        ' Cancelling keeps the focus in this box.
        If Not Me._cambiandoFocus AndAlso Not Me.ValidarValorCampo() Then
            e.Cancel = True
        End If

    End Sub

    Private Sub TratarRangos()

        ' A field whose maximum is 0 takes only non-positive values, so "25" becomes "-25". "0"
        ' and values that are already negative stay unchanged.
        If Me._propiedadesEdit.tieneRangoMaximo AndAlso Me._propiedadesEdit.rangoMaximo = 0 AndAlso IsNumeric(Me.Text) AndAlso CDbl(Me.Text) > 0 Then Me.Text = "-" + Me.Text

    End Sub

    Private Function ValidarValorCampo() As Boolean

        ' An empty field is accepted whatever the range.
        If String.IsNullOrEmpty(Me.Text) Then Return True

        If Not IsNumeric(Me.Text) Then
            MessageBox.Show(My.Resources.Missatges.EditClave_ValorNumericoNoValido, My.Resources.Missatges.MsgBox_Caption_Atencion, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Dim valor As Decimal = CType(Text, Decimal)
        ' For example, with a maximum of 100, "150" opens the range help dialog.
        If (_propiedadesEdit.tieneRangoMaximo AndAlso valor > _propiedadesEdit.rangoMaximo) _
            OrElse (_propiedadesEdit.tieneRangoMinimo AndAlso valor < _propiedadesEdit.rangoMinimo) Then

            Using frmAyudaRangoNoValido As frmAjudaCamp = New frmAjudaCamp(_propiedadesEdit, frmAjudaCamp.eModeDialegAjuda.RangNoValid)
                ' Only Cancel rejects the value. Any other result accepts it even though it is out
                ' of range.
                If frmAyudaRangoNoValido.ShowDialog(Me) = DialogResult.Cancel Then
                    Return False
                End If
            End Using
        End If
        Return True

    End Function

#End Region

End Class
End Namespace
