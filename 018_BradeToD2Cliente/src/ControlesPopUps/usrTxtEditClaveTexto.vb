' Text counterpart of usrTxtEditClave. It uses the same arrow-key and F1 handling, and moves focus
' to either editor type in the TableLayoutPanel. Its only validation is the maximum length in
' _propiedadesEdit, and it does no sign or numeric checks. _cambiandoFocus again stops Validating
' from checking twice while the code is moving focus itself.
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports BradeTo.D2.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles

Namespace ControlesPopUps
Public Class usrTxtEditClaveTexto
    Inherits TextoCadena

#Region "Attributes"

    ''' <summary>
    ''' Set only during a move made by the code in TractaMovimentCamps, and reset afterwards
    ''' whatever the validation result.
    ''' </summary>
    Private _cambiandoFocus As Boolean = False

    Private _clave As String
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

        ' The caret stays inside the text unless it sits at the end (for Right) or at the start
        ' without the whole non-empty text selected (for Left).
        If tecla = Keys.Right AndAlso SelectionStart <> valor.Length Then
        ElseIf tecla = Keys.Left AndAlso Not (SelectionStart = 0 AndAlso (SelectionLength <> valor.Length OrElse valor.Length <= 0)) Then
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

            If nextRow < 0 Then nextRow = 0
            If nextColumn < 0 Then nextColumn = 0

            ' The cell at the target position must hold one of the two editor types, or nothing
            ' happens.
            If nextRow > tableLayout.RowCount Then nextRow = actualRow
            If nextColumn > tableLayout.ColumnCount Then nextColumn = actualColumn
            nextControl = tableLayout.GetControlFromPosition(nextColumn, nextRow)
            If (TypeOf nextControl Is usrTxtEditClave) OrElse (TypeOf nextControl Is usrTxtEditClaveTexto) Then
                If nextControl IsNot Me Then
                    ' Unlike the numeric version, no sign adjustment happens before validation.
                    _cambiandoFocus = True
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
    ''' Empty handler: text fields need no adjustment on leaving.
    ''' </summary>
    Private Sub usrTxtEditClave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    Private Sub usrTxtEditClave_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

        If Not Me._cambiandoFocus AndAlso Not Me.ValidarValorCampo() Then
            e.Cancel = True
        End If

    End Sub

    Private Function ValidarValorCampo() As Boolean

        ' Empty text passes even when a maximum length is set.
        If String.IsNullOrEmpty(Me.Text) Then Return True
        Dim valor As String = Me.Text

        ' For example, with a maximum length of 5, "abcdef" (6 characters) opens the length help
        ' dialog.
        If _propiedadesEdit.tieneLongitudMaxima AndAlso valor.Length > _propiedadesEdit.longitudMaxima Then
            Using frmAyudaLongitudNoValida As frmAjudaCamp = New frmAjudaCamp(_propiedadesEdit, frmAjudaCamp.eModeDialegAjuda.LongitudNoValida)
            ' Only Cancel rejects the value. Any other dialog result keeps the over-long text.
            If frmAyudaLongitudNoValida.ShowDialog(Me) = DialogResult.Cancel Then
                Return False
            End If
            End Using
        End If

        Return True

    End Function

#End Region

End Class
End Namespace
