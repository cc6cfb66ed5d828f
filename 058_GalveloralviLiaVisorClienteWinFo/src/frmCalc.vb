' A calculator dialog that sends keystrokes, button clicks and pasted text to a Calculo engine.
' After each change the engine accepts, the form copies the engine's result and current expression
' into lblResultado and lblOperacion. Callers set position, key code, starting value and the
' breakdown and comment properties before showing the form, and read ResultadoVisu,
' OperacionesDesglose and OperacionesComentario afterwards. The form closes with OK only once the
' engine reports the operation finished. The comment, history and key-list windows feed their
' values back into the same engine instance.
Imports System.Text
Imports Galvelor.alviLia.Visor.Negocio

Public Class frmCalc

    ''' <summary>
    ''' Engine that holds the expression, the result and the breakdown; it is built with this form
    ''' as its argument, and every input path goes through it.
    ''' </summary>
    Private Calc As Calculo
    ''' <summary>
    ''' Applied only in Load, so it must be set before the form is shown.
    ''' </summary>
    Private _localizacion As Point
    Private _comentarioOperaciones As String = ""
    Private _mostrarOperaciones As Boolean = True
    ''' <summary>
    ''' Marks the comment as changed since Load; CerrarCancel reads it to decide whether to ask
    ''' before discarding.
    ''' </summary>
    Private _modificadoComentario As Boolean = False
    ''' <summary>
    ''' Modeless key-list window, Nothing while none is open; the Closed handler resets it, so at
    ''' most one instance exists at a time.
    ''' </summary>
    Private WithEvents _frmClaves As frmClaves = Nothing
    Private _ListaVCamp As List(Of ClauNumericaValor)

    ''' <summary>
    ''' Frees the native icon handle that Bitmap.GetHicon creates, which Icon.FromHandle does not
    ''' take ownership of.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function DestroyIcon(handle As IntPtr) As Boolean
    End Function

    Public Sub New()
        InitializeComponent()
        Calc = New Calculo(Me)
        'Establecemos las imagenes de los botones
        Dim imageList As New ImageList()
        ' Magenta pixels in the resource images are drawn transparent.
        imageList.TransparentColor = Color.Magenta
        imageList.Images.Add(My.Resources.Copiar)
        imageList.Images.Add(My.Resources.Enganxar)
        imageList.Images.Add(My.Resources.Calculadora)
        imageList.Images.Add(My.Resources.Comentari)
        imageList.Images.Add(My.Resources.Historial)

        btnCopy.ImageList = imageList
        btnCopy.ImageIndex = 0
        btnPaste.ImageList = imageList
        btnPaste.ImageIndex = 1
        btnComentario.ImageList = imageList
        btnComentario.ImageIndex = 3
        btnHistorial.ImageList = imageList
        btnHistorial.ImageIndex = 4
        btnIgual.Select()
        Using bmpIcono As New Bitmap(imageList.Images(2))
            Dim hIcono As IntPtr = bmpIcono.GetHicon
            Using iconoTemporal As Icon = System.Drawing.Icon.FromHandle(hIcono)
                ' Cloned so the form keeps its own icon, independent of the temporary one and of
                ' the native handle destroyed just below.
                Icon = CType(iconoTemporal.Clone(), Icon)
            End Using
            ' user32.dll exists only on Windows, so only there is the handle destroyed this way.
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcono)
        End Using
        Text = My.Resources.Strings.ToolBarVisorStandard_btnCalculadora_Text
    End Sub

    Public WriteOnly Property Localizacion As Point
        Set(value As Point)
            _localizacion = value
        End Set
    End Property

    Public WriteOnly Property CodigoClave As String
        Set(value As String)
            lblClave.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The setter toggles the four operation controls only when the value changes; the matching
    ''' height reduction happens only in Load, so it should be set before showing.
    ''' </summary>
    Public Property MostrarOperaciones As Boolean
        Get
            Return _mostrarOperaciones
        End Get
        Set(value As Boolean)
            If value <> _mostrarOperaciones Then
                lblComentario.Visible = value
                btnHistorial.Visible = value
                btnComentario.Visible = value
                txtOperaciones.Visible = value
                _mostrarOperaciones = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Restarts the engine from the given value and clears the expression label, leaving only the
    ''' result visible.
    ''' </summary>
    Public WriteOnly Property ValorInicial As Decimal
        Set(value As Decimal)
            Call Calc.EstablecerValorInicial(value)
            lblOperacion.Text = ""
            lblResultado.Text = Calc.ResultadoExpresion
        End Set
    End Property

    ''' <summary>
    ''' The setter gives the list to the engine, then shows the engine's display form of it, not the
    ''' raw list.
    ''' </summary>
    Public Property OperacionesDesglose As List(Of String)
        Get
            Return Calc.ListaDesgloseOperaciones
        End Get
        Set(value As List(Of String))
            Calc.ListaDesgloseOperaciones = value
            MostrarListaDesgloseOperaciones(Calc.OperacionesDesgloseVisualizacion)
        End Set
    End Property

    Public Property OperacionesComentario As String
        Get
            Return _comentarioOperaciones
        End Get
        Set(value As String)
            ' Only a different value updates the tooltips and sets the changed flag, so assigning
            ' the same text again is not counted as an edit.
            If value <> _comentarioOperaciones Then
                _comentarioOperaciones = value
                toolTipComentario.SetToolTip(txtOperaciones, value)
                toolTipComentario.SetToolTip(lblComentario, value)
                _modificadoComentario = True
            End If
        End Set
    End Property

    Public Property ListaVCamp As List(Of ClauNumericaValor)
        Get
            Return _ListaVCamp
        End Get
        Set(value As List(Of ClauNumericaValor))
            _ListaVCamp = value
        End Set
    End Property

    ''' <summary>
    ''' Formatting to the requested number of decimals is done by the engine.
    ''' </summary>
    Public Function ResultadoVisu(numDecimals As Integer) As String
        Return Calc.ResultadoExpresionVisu(numDecimals)
    End Function

    Private Sub frmCalc_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' C, X and V without Control leave this Select and do nothing here; Return and F12 both
        ' finish the operation.
        Select Case e.KeyCode
            Case Keys.Return
                Call FinalizarOperaciones()
                Exit Sub
            Case Keys.Back
                Call BorrarUltimoCaracter()
                Exit Sub
            Case Keys.C, Keys.X
                If e.Control Then
                    Call CopiarAlClipboard()
                    Exit Sub
                End If
            Case Keys.V
                If e.Control Then
                    Call PegarAlClipboard()
                    Exit Sub
                End If
            Case Keys.Escape
                Call CerrarCancel()
                Exit Sub
            Case Keys.F12
                Call FinalizarOperaciones()
                Exit Sub
        End Select

    End Sub

    Private Sub frmCalc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Every typed character, including '=', goes through the same routine as the on-screen
        ' buttons.
        Call TratarCaracter(e.KeyChar)
    End Sub

    Private Sub btnCifras_Click(sender As Object, e As EventArgs) Handles btn0.Click, btn8.Click, btn7.Click, btn6.Click, btn5.Click, btn4.Click, btn3.Click, btn2.Click, btn1.Click, btn9.Click
        Dim btn As Button = CType(sender, Button)
        ' The digit is taken from the first character of the button caption.
        Call TratarCaracter(btn.Text(0))
    End Sub

    Private Sub btnSeparadorDecimal_Click(sender As Object, e As EventArgs) Handles btnSeparadorDecimal.Click
        ' A comma is always sent as the decimal separator, whatever the current culture.
        Call TratarCaracter(","c)
    End Sub

    Private Sub btnSuma_Click(sender As Object, e As EventArgs) Handles btnSuma.Click
        Call TratarCaracter("+"c)
    End Sub

    Private Sub btnResta_Click(sender As Object, e As EventArgs) Handles btnResta.Click
        Call TratarCaracter("-"c)
    End Sub

    Private Sub btnMultiplicacion_Click(sender As Object, e As EventArgs) Handles btnMultiplicacion.Click
        Call TratarCaracter("*"c)
    End Sub

    Private Sub btnDivision_Click(sender As Object, e As EventArgs) Handles btnDivision.Click
        Call TratarCaracter("/"c)
    End Sub

    Private Sub btnIgual_Click(sender As System.Object, e As System.EventArgs) Handles btnIgual.Click
        ' Finishing is attempted only when the current expression is not already a plain number,
        ' e.g. "12+3" is evaluated while "15" does nothing; on success focus moves to OK.
        If Not IsNumeric(Calc.DameExpresionActual) Then
            If FinalizarOperaciones() Then
                btnOK.Select()
            End If
        End If
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Call BorrarUltimoCaracter()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Call HacerClear()
    End Sub

    Private Sub btnClearExpresion_Click(sender As Object, e As EventArgs) Handles btnClearExpresion.Click
        Call HacerClearExpresion()
    End Sub

    Private Sub btnEscape_Click(sender As Object, e As EventArgs) Handles btnEscape.Click
        Call CerrarCancel()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Call FinalizarOperaciones()
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        Call CopiarAlClipboard()
    End Sub

    Private Sub btnPaste_Click(sender As Object, e As EventArgs) Handles btnPaste.Click
        Call PegarAlClipboard()
    End Sub


    Private Sub btnParAb_Click(sender As Object, e As EventArgs) Handles btnParAb.Click
        Call TratarCaracter("("c)
    End Sub

    Private Sub btnParCe_Click(sender As Object, e As EventArgs) Handles btnParCe.Click
        Call TratarCaracter(")"c)
    End Sub

    ''' <summary>
    ''' '=' follows the same rule as the equals button; any other character goes to the engine, and
    ''' the labels refresh only when the engine accepts it.
    ''' </summary>
    Private Sub TratarCaracter(ch As Char)

        If ch = "="c Then
            If Not IsNumeric(Calc.DameExpresionActual) Then
                If (FinalizarOperaciones()) Then
                    btnOK.Select()
                End If
            End If
        Else
            If Calc.TratarCaracter(ch) Then
                lblResultado.Text = Calc.ResultadoExpresion
                lblOperacion.Text = Calc.DameExpresionActual
                btnIgual.Select()
            End If
        End If
    End Sub

    Private Sub BorrarUltimoCaracter()
        If Calc.BorrarUltimoCaracter Then
            lblResultado.Text = Calc.ResultadoExpresion
            lblOperacion.Text = Calc.DameExpresionActual
        End If
        ' Focus returns to the equals button even when nothing was removed.
        btnIgual.Select()
    End Sub

    Private Sub HacerClear()
        Calc.HacerClear()
        lblResultado.Text = Calc.ResultadoExpresion
        lblOperacion.Text = Calc.DameExpresionActual
        btnIgual.Select()
    End Sub

    Private Sub HacerClearExpresion()
        Calc.HacerClearUltimaExpresion()
        lblResultado.Text = Calc.ResultadoExpresion
        lblOperacion.Text = Calc.DameExpresionActual
        btnIgual.Select()
    End Sub

    ''' <summary>
    ''' Works in two stages: if the engine does not yet report a finished operation, it asks the
    ''' engine to finish and shows the breakdown; a later call, once EsOperacionAcabada is true,
    ''' closes with OK. It returns False when the engine refuses, which keeps the form open.
    ''' Example: typing 2+3 then Enter evaluates to 5, and Enter again closes.
    ''' </summary>
    Private Function FinalizarOperaciones() As Boolean
        If Calc.EsOperacionAcabada Then
            Me.DialogResult = DialogResult.OK
            Call Close()
            Return True
        Else
            If Calc.FinalizarOperaciones Then
                Call MostrarListaDesgloseOperaciones(Calc.OperacionesDesgloseVisualizacion)
                lblResultado.Text = Calc.ResultadoExpresion
                lblOperacion.Text = Calc.DameExpresionActual
                btnIgual.Select()
                Return True
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes one line per entry, then moves the caret to the end and scrolls, so the newest line
    ''' is visible.
    ''' </summary>
    Private Sub MostrarListaDesgloseOperaciones(listaDesgloses As List(Of String))

        Dim sb As New StringBuilder
        For Each linea As String In listaDesgloses
            sb.AppendLine(linea)
        Next
        txtOperaciones.Text = sb.ToString
        txtOperaciones.SelectionStart = txtOperaciones.TextLength
        txtOperaciones.ScrollToCaret()

    End Sub

    Private Sub CopiarAlClipboard()
        ' Copies the result, not the expression; an empty result is skipped so the clipboard is
        ' left as it was.
        Dim resultado As String = Calc.ResultadoExpresion
        If Not String.IsNullOrEmpty(resultado) Then
            My.Computer.Clipboard.SetText(resultado)
        End If
    End Sub

    Private Sub PegarAlClipboard()
        ' Non-text clipboard content is ignored; text goes through the engine's paste check, and
        ' the labels refresh only if it is accepted.
        If My.Computer.Clipboard.ContainsText Then
            Dim clipboardText As String = My.Computer.Clipboard.GetText
            If Calc.HacerPaste(clipboardText) Then
                lblResultado.Text = Calc.ResultadoExpresion
                lblOperacion.Text = Calc.DameExpresionActual
                btnIgual.Select()
            End If
        End If
    End Sub

    Private Sub CerrarCancel()

        ' Confirmation is asked only while the operations panel is shown and the comment or the
        ' engine changed; answering No keeps the form open. With the panel hidden, it closes
        ' without asking.
        If _mostrarOperaciones Then
            If (_modificadoComentario OrElse Calc.Modificado) AndAlso MessageBox.Show(Me, My.Resources.Missatges.Calculadora_SortirPerdentCanvis, My.Resources.Missatges.Calculadora_Titol, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If
        Me.DialogResult = DialogResult.Cancel
        Call Close()

    End Sub

    Private Sub EditarComentario()

        ' The comment is replaced only on OK, and through the property, so the tooltips and the
        ' changed flag update too.
        Using frm As frmEditarComentario = New frmEditarComentario()
        frm.CodigoClave = lblClave.Text
        frm.Comentario = OperacionesComentario
        If frm.ShowDialog(Me) = DialogResult.OK Then
            OperacionesComentario = frm.Comentario
        End If
        End Using

    End Sub

    Private Sub lblClave_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblClave.MouseDown, lblResultado.MouseDown, lblOperacion.MouseDown
        If e.Button = MouseButtons.Left Then
            ' Stores the cursor's offset from the form's top-left corner on a left press; the move
            ' handler keeps that offset, which lets the form be dragged by these labels.
            mMovePoint = New System.Drawing.Point(Cursor.Position.X - Me.Left, Cursor.Position.Y - Me.Top)
        End If
    End Sub

    ''' <summary>
    ''' No value means no drag is in progress; MouseUp clears it.
    ''' </summary>
    Private mMovePoint As System.Drawing.Point? = Nothing
    Private Sub frmCalc_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblClave.MouseMove, lblResultado.MouseMove, lblOperacion.MouseMove
        If mMovePoint.HasValue Then
            Me.Top = Cursor.Position.Y - mMovePoint.Value.Y
            Me.Left = Cursor.Position.X - mMovePoint.Value.X
        End If
    End Sub
    Private Sub frmCalc_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblClave.MouseUp, lblResultado.MouseUp, lblOperacion.MouseUp
        mMovePoint = Nothing
    End Sub

    Private Sub lblComentari_Click(sender As System.Object, e As System.EventArgs) Handles lblComentario.Click
        EditarComentario()
    End Sub

    Private Sub btnComentario_Click(sender As System.Object, e As System.EventArgs) Handles btnComentario.Click
        EditarComentario()
    End Sub

    Private Sub btnListaClaves_Click(sender As System.Object, e As System.EventArgs) Handles btnListaClaves.Click
        ' A second click while the window is open does nothing; the window is shown modeless and
        ' owned by this form.
        If _frmClaves Is Nothing Then
            _frmClaves = New frmClaves()
            _frmClaves.ListaVCamp = Me.ListaVCamp
            _frmClaves.Show(Me)
        End If
    End Sub

    Private Sub btnHistorial_Click(sender As System.Object, e As System.EventArgs) Handles btnHistorial.Click

        Using frm As frmHistorial = New frmHistorial()
        ' The history window works on this same engine instance; on OK its breakdown replaces this
        ' form's, and the engine restarts from its final value.
        frm.Calc = Calc
        frm.CodigoClave = lblClave.Text
        frm.OperacionesDesglose = Me.OperacionesDesglose
        If frm.ShowDialog = DialogResult.OK Then
            OperacionesDesglose = frm.OperacionesDesglose
            Calc.EstablecerValorInicial(frm.ValorFinal)
            lblOperacion.Text = ""
            lblResultado.Text = Calc.ResultadoExpresion
        End If
        End Using

    End Sub

    Private Sub frmCalc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Location = _localizacion
        lblComentario.Text = My.Resources.Strings.frmCalc_lblComentario_Text
        toolTipComentario.ToolTipTitle = My.Resources.Strings.frmCalc_lblComentario_Text
        toolTipBoton.SetToolTip(btnComentario, My.Resources.Strings.frmCalc_btnComentario_Text)
        toolTipBoton.SetToolTip(btnHistorial, My.Resources.Strings.frmCalc_btnHistorial_Text)
        toolTipBoton.SetToolTip(btnListaClaves, My.Resources.Strings.frmCalc_btnListaClaves_Text)
        toolTipBoton.SetToolTip(btnCopy, My.Resources.Strings.frmCalc_btnCopiar_Text)
        toolTipBoton.SetToolTip(btnPaste, My.Resources.Strings.frmCalc_btnPegar_Text)
        toolTipBoton.SetToolTip(btnClear, My.Resources.Strings.frmCalc_btnClear_Text)
        toolTipBoton.SetToolTip(btnClearExpresion, My.Resources.Strings.frmCalc_btnClearExpresion_Text)
        toolTipBoton.SetToolTip(btnBack, My.Resources.Strings.frmCalc_btnBack_Text)
        toolTipBoton.SetToolTip(btnEscape, My.Resources.Strings.frmCalc_btnEscape_Text)
        toolTipBoton.SetToolTip(btnOK, My.Resources.Strings.frmCalc_btnOk_Text)
        ' Resetting both flags here means values set through properties before showing are not
        ' counted as unsaved changes.
        _modificadoComentario = False
        Calc.Modificado = False
        ' With operations hidden, the label panel and the window both shrink by the operations box
        ' height.
        If Not _mostrarOperaciones Then
            PanelLabels.Height = PanelLabels.Height - txtOperaciones.Height
            Height = Height - txtOperaciones.Height
        End If
    End Sub

    Private Sub _frmClaves_Closed(sender As Object, e As EventArgs) Handles _frmClaves.Closed
        ' Clearing the reference lets btnListaClaves open a fresh window.
        _frmClaves = Nothing
    End Sub

    Private Sub _frmClaves_ClaveSeleccionada(codigo As Integer, valor As String) Handles _frmClaves.ClaveSeleccionada
        ' The chosen key's value is inserted like pasted text, and the labels refresh only if the
        ' engine accepts it.
        If Calc.HacerPaste(valor) Then
            lblResultado.Text = Calc.ResultadoExpresion
            lblOperacion.Text = Calc.DameExpresionActual
            btnIgual.Select()
        End If
    End Sub
End Class
