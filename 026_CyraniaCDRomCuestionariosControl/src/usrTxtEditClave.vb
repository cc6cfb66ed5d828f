' Numeric text box used as one cell in a grid of fields laid out in a TableLayoutPanel. Arrow keys
' at the edges of the text move focus to the neighbouring usrTxtEditClave, and F1 opens a help
' dialog built from PropiedadesEdit. Leaving the field applies the zero-maximum sign rule, and
' validation checks that the value is numeric and within range. The _cambiandoFocus flag links
' navigation and validation: arrow moves validate the value themselves, so the Validating handler
' skips its own check while the flag is set.
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms
Imports System.Resources

Public Class usrTxtEditClave
    Inherits Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico
    Private _cambiandoFocus As Boolean = False
    Private _clave As String

    Private _propiedadesEdit As stPropiedadesEdit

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

    ''' <summary>
    ''' Right navigates only when the caret is at the end of the text. Left navigates only when the
    ''' caret is at the start and the whole non-empty text is not selected. For example, with "123"
    ''' and the caret at position 1, Left just moves the caret. Up, Down and F1 always pass through.
    ''' </summary>
    Private Sub usrTxtEditClave_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim cadenaActual As String = Me.Text
        Select Case e.KeyData
            Case Keys.Right
                If Me.SelectionStart <> cadenaActual.Length Then
                    Exit Sub
                End If
            Case Keys.Left
                If Me.SelectionStart <> 0 Then
                    Exit Sub
                Else
                    'Comportament algo esquizofrènic: Quan el text seleccionat és tot el contingut del camp, es comporta de manera diferent
                    If Me.SelectionLength = cadenaActual.Length AndAlso cadenaActual.Length > 0 Then
                        Exit Sub
                    End If
                End If
        End Select
        TractaMovimentCamps(e.KeyData)
    End Sub

    ''' <summary>
    ''' F1 is handled before the parent check, so help works outside a TableLayoutPanel too. Here x
    ''' holds the row and y holds the column.
    ''' </summary>
    Private Sub TractaMovimentCamps(ByVal keyData As System.Windows.Forms.Keys)
        If keyData = Keys.F1 Then
            Using ajuda As New frmAjudaCamp(_propiedadesEdit, frmAjudaCamp.eModeDialegAjuda.Informatiu)
                ajuda.ShowDialog(Me)
            End Using
            Exit Sub
        End If
        If TypeOf (Me.Parent) Is TableLayoutPanel Then
            Dim camp As Control, x As Integer, y As Integer, campXDest As Integer, campYDest As Integer

            Dim lt As TableLayoutPanel = CType(Me.Parent, TableLayoutPanel)
            x = lt.GetRow(Me)
            y = lt.GetColumn(Me)

            campXDest = x
            campYDest = y
            Select Case keyData
                Case Keys.Up
                    campXDest = x - 1
                Case Keys.Down
                    campXDest = x + 1
                Case Keys.Left
                    campYDest = y - 1
                Case Keys.Right
                    campYDest = y + 1
                Case Else
                    Exit Sub
            End Select
            'Mirem que les coordenades destí entrin entre els margens establerts.
            If campXDest < 0 Then campXDest = 0
            If campYDest < 0 Then campYDest = 0

            If campXDest > lt.RowCount Then campXDest = x
            If campYDest > lt.ColumnCount Then campYDest = y

            'Obtenim com a camp destí l'ítem que es trobi sota les coordenades
            'destí.
            camp = lt.GetControlFromPosition(campYDest, campXDest)

            ' Navigation goes only to another usrTxtEditClave. Focus moves only if the current
            ' value is valid, and the flag keeps the Validating event raised by the focus change
            ' from checking the value a second time.
            If TypeOf (camp) Is usrTxtEditClave AndAlso Not camp Is Me Then
                _cambiandoFocus = True
                TratarRangos()
                If ValidarValorCampo() Then
                    camp.Select()
                    camp.Focus()
                End If
                _cambiandoFocus = False
            End If
        End If
    End Sub

    Private Sub usrTxtEditClave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        TratarRangos()
    End Sub

    ''' <summary>
    ''' Setting Cancel keeps focus in this field until its value is accepted.
    ''' </summary>
    Private Sub usrTxtEditClave_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        If Not _cambiandoFocus Then
            If Not ValidarValorCampo() Then e.Cancel = True
        End If
    End Sub

        ''' <summary>
        ''' When the maximum is exactly 0, a positive entry is turned negative: "5" becomes "-5".
        ''' Zero, negative and non-numeric text are left unchanged.
        ''' </summary>
        Private Sub TratarRangos()
            If _propiedadesEdit.tieneRangoMaximo AndAlso _propiedadesEdit.rangoMaximo = 0 Then
                If IsNumeric(Text) Then
                    If Convert.ToDouble(Text) > 0 Then
                        Text = "-" & Text
                    End If
                End If
            End If
        End Sub

    ''' <summary>
    ''' Empty text counts as valid, and non-numeric text shows a message and fails. An out-of-range
    ''' value opens the range dialog and fails only if the user cancels; any other answer accepts
    ''' it. For example, with min 1 and max 10, "12" opens the dialog.
    ''' </summary>
    Private Function ValidarValorCampo() As Boolean
        Dim valor As Decimal

        If String.IsNullOrEmpty(Me.Text) Then Return True

        If Not IsNumeric(Me.Text) Then
            MessageBox.Show(My.Resources.Missatges.EditClave_ValorNumericoNoValido, My.Resources.Missatges.MsgBox_Caption_Atencion, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            valor = CDec(Me.Text)
        End If

        If (_propiedadesEdit.tieneRangoMaximo AndAlso valor > _propiedadesEdit.rangoMaximo) OrElse _
                (_propiedadesEdit.tieneRangoMinimo AndAlso valor < _propiedadesEdit.rangoMinimo) Then
            Using dlgError As New frmAjudaCamp(Me._propiedadesEdit, frmAjudaCamp.eModeDialegAjuda.RangNoValid)
                If dlgError.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    Return False
                End If
            End Using
        End If
        Return True
    End Function


End Class
