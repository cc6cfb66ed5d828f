' Shows an editable text box over a field (Camp) at a given rectangle and zoom, and exposes what
' the user typed through ValorEditat. The constructor subscribes to the field's OnChange so
' outside changes to the value overwrite the text, and the Disposed handler removes that
' subscription. Layout depends on whether the field is multiline. Key handlers cap how many digits
' a single-line numeric or date field accepts, and pass navigation keys to TractaMovimentCamps.
' For numeric and date fields, MostrarCalculadora opens a calculator dialog and writes its result
' back into the text.
Imports Galvelor.alviLia.Visor.Negocio
Imports System.Text

Public Class ControlEdicioTexte
    Inherits ControlBase

    Sub New(ByVal app As Aplicacion, _
            ByVal c As Camp, _
            ByVal rect As Rectangle, _
            ByVal zoom As Double)

        MyBase.New()

        ' Llamada necesaria para diseñador.
        InitializeComponent()

        ' Hay que inicializar los controles por el lenguaje
        InicialitzaControls()

        m_aplicacio = app
        m_camp = c
        ' This subscription is paired with the RemoveHandler in the Disposed handler, so the field
        ' stops calling into a disposed control.
        AddHandler m_camp.OnChange, AddressOf Camp_OnChange

        txtEdicio.AcceptsTab = True
        txtEdicio.AcceptsReturn = True

        ' The help entry is added only when the field has help text. It assumes the designer has
        ' already given txtEdicio a ContextMenuStrip.
        If m_camp.DescripcioAjuda <> String.Empty Then
            Me.txtEdicio.ContextMenuStrip.Items.Add(New ToolStripSeparator)
            Dim ItemContextual As New ToolStripMenuItem(My.Resources.Strings.ControlEdicioTexte_ContextMenuStrip_MenuAjuda, Nothing, AddressOf cmdAjuda_Click)
            Me.txtEdicio.ContextMenuStrip.Items.Add(ItemContextual)
        End If

        ' CanviaLocalitzacio reads m_camp and m_aplicacio, so it must run after both are assigned.
        CanviaLocalitzacio(rect, zoom)

        txtEdicio.TipusEdicio = m_camp.TipusCamp
        txtEdicio.Text = m_camp.Valor
        ' Selecting everything means the first keystroke replaces the loaded value.
        txtEdicio.SelectAll()

    End Sub

    Public Overrides Sub CanviaLocalitzacio(ByVal rect As Rectangle, ByVal zoom As Double)

        MyBase.CanviaLocalitzacio(rect, zoom)

        Me.SuspendLayout()

        txtEdicio.Multiline = m_camp.Multilinea
        ' The font size is in pixels, MidaFontControl times zoom rounded to an integer. For
        ' example, 12 at zoom 1.5 gives 18.
        txtEdicio.Font = New System.Drawing.Font("Arial", Convert.ToInt32(m_aplicacio.Propietats.MidaFontControl * zoom), FontStyle.Regular, GraphicsUnit.Pixel)

        If m_camp.Multilinea Then
            txtEdicio.MaxLength = m_camp.LongitudMaxima
            ' The height is one rounded line height times NumLinies+1. For example, with a font
            ' height of 15 at zoom 1 and NumLinies 3, that is (15+4)*4 = 76.
            txtEdicio.Height = Convert.ToInt32(txtEdicio.Font.Height + (4 * zoom)) * (m_camp.NumLinies + 1)

            ' In multiline mode rect.Height is ignored. The control is the text box height plus
            ' half a line of margin.
            Dim margeInferior As Integer = CInt(txtEdicio.Font.Height * 0.5)

            Me.Size = New Size(rect.Width, txtEdicio.Height + margeInferior)
        Else
            If (m_camp.TipusCamp = Camp.eTipusCamp.Dato OrElse m_camp.TipusCamp = Camp.eTipusCamp.Numero) Then
                ' Single-line dates and numbers get a fixed 35-character cap, so separators fit.
                ' The real digit limit against LongitudMaxima is enforced in txtEdicio_KeyDown.
                txtEdicio.MaxLength = 35
            Else
                txtEdicio.MaxLength = m_camp.LongitudMaxima
            End If

            Me.Size = New Size(rect.Width, rect.Height)
        End If

        Me.Location = rect.Location

        Me.ResumeLayout()

        ' Focus is taken again after every relayout, not only at construction.
        txtEdicio.Focus()

    End Sub

    Public Overrides Sub CopiarContingut()

        txtEdicio.Copy()

    End Sub

    Public Overrides Sub EnganxarContingut()

        If Clipboard.ContainsText Then txtEdicio.Paste()

    End Sub

    Public Overrides Sub TallarContingut()

        txtEdicio.Cut()

    End Sub

    Public Overrides ReadOnly Property ValorEditat() As String
        Get
            Return txtEdicio.Text
        End Get
    End Property

#Region " Comprobación de tecla pulsada "

    Private Sub txtEdicio_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEdicio.KeyDown
        If Not m_camp.Multilinea Then
            If (m_camp.TipusCamp = Camp.eTipusCamp.Dato OrElse m_camp.TipusCamp = Camp.eTipusCamp.Numero) Then
                'No se pueden escribir más dígitos que la longitud máxima del campo
                'si lo que estamos escribiendo es un número
                If txtEdicio.SelectionLength <= 0 Then
                    ' Only top-row and numpad digit keys are checked, and only when nothing is
                    ' selected, because a selection would be replaced. Dots, dashes and commas are
                    ' not counted. With LongitudMaxima 5 and text "1.234,5", the stripped "12345"
                    ' has length 5, so the digit is suppressed.
                    If (e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9) OrElse (e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9) Then
                        Dim sb As New StringBuilder(Me.txtEdicio.Text)
                        sb.Replace(".", "").Replace("-", "").Replace(",", "")

                        If sb.Length >= m_camp.LongitudMaxima Then
                            e.SuppressKeyPress = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtEdicio_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtEdicio.PreviewKeyDown
        Dim buffer As String = txtEdicio.Text

        Select Case e.KeyData
            Case Keys.Right

                ' Right hands off to TractaMovimentCamps only when the caret is already at the end
                ' of the text.
                If txtEdicio.SelectionStart = buffer.Length Then
                    'to allow change focus not working from PreviewKeyDown..
                    TractaMovimentCamps(e.KeyData)
                End If

            Case Keys.Left

                ' Left hands off only at position 0, and not when the whole non-empty text is
                ' selected. With "abc" fully selected, the first Left stays in the box. With empty
                ' text it moves on.
                If txtEdicio.SelectionStart = 0 AndAlso (txtEdicio.SelectionLength <> buffer.Length OrElse buffer.Length <= 0) Then
                    'to allow change focus not working from PreviewKeyDown..
                    TractaMovimentCamps(e.KeyData)
                End If
            ' Every other key goes to TractaMovimentCamps unconditionally. Which keys it acts on
            ' is decided there.
            Case Else
                TractaMovimentCamps(e.KeyData)
        End Select

    End Sub

#End Region

#Region " Manejadores del menu contextual"

    Private Sub cmdDeshacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeshacer.Click

        txtEdicio.Undo()

    End Sub

    Private Sub cmdCortar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCortar.Click

        TallarContingut()

    End Sub

    Private Sub cmdCopiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopiar.Click

        CopiarContingut()

    End Sub

    Private Sub cmdPegar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPegar.Click

        EnganxarContingut()

    End Sub

    Private Sub cmdSeleccionarTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSeleccionarTodo.Click

        txtEdicio.SelectAll()

    End Sub

    Private Sub cmdAjuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MostrarAjuda()

    End Sub

#End Region

    Private Sub ControlEdicioTexte_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

        If m_camp IsNot Nothing Then
            ' m_camp is checked for Nothing before the handler is removed.
            RemoveHandler m_camp.OnChange, AddressOf Camp_OnChange
        End If
    End Sub

    Private Sub Camp_OnChange(ByVal sender As Object, ByVal e As EventArgs)
        ' Any change to the field's value replaces whatever the user has typed but not yet
        ' committed.
        txtEdicio.Text = Me.Camp.Valor
    End Sub


    Private Sub InicialitzaControls()

        cmdDeshacer.Text = My.Resources.Strings.ControlEdicioTexte_cmdDeshacer_Text
        cmdCopiar.Text = My.Resources.Strings.ControlEdicioTexte_cmdCopiar_Text
        cmdCortar.Text = My.Resources.Strings.ControlEdicioTexte_cmdCortar_Text
        cmdPegar.Text = My.Resources.Strings.ControlEdicioTexte_cmdPegar_Text
        cmdSeleccionarTodo.Text = My.Resources.Strings.ControlEdicioTexte_cmdSeleccionarTodo_Text

    End Sub

    Public Sub MostrarCalculadora()
        ' The calculator opens only when the application setting allows it and the field is a
        ' number or a date.
        If m_aplicacio.Propietats.MostrarCalculadora Then
            If Me.Camp.TipusCamp = Negocio.Camp.eTipusCamp.Numero OrElse Me.Camp.TipusCamp = Negocio.Camp.eTipusCamp.Dato Then

                Using np As New ClienteWinForms.frmCalc()

                Dim scn As Screen
                scn = Screen.FromControl(Me)

                ' p is relative to the current screen's top-left corner. It is shifted left by
                ' three calculator widths, clamped so the dialog fits inside the working area, and
                ' then made absolute by adding Bounds. For example, with Bounds.X 1920, a control
                ' at absolute x 2500 and a width of 200: 580 − 600 = −20, plus 1920 gives 1900.
                Dim p As Point = PointToCurrentScreen(MyClass.ClientRectangle.Location, scn)
                p.X = p.X - (3 * (np.Width))

                If scn.WorkingArea.Height < p.Y + np.Size.Height Then
                    p = New Point(p.X, scn.WorkingArea.Height - np.Size.Height)
                End If

                If scn.WorkingArea.Width < p.X + np.Size.Width Then
                    p = New Point(scn.WorkingArea.Width - np.Size.Width, p.Y)
                End If

                p.X = p.X + scn.Bounds.X
                p.Y = p.Y + scn.Bounds.Y
                Dim mostrarOperaciones As Boolean
                mostrarOperaciones = m_aplicacio.Propietats.MostrarOperacionsCalculadora
                With np
                    .CodigoClave = Me.Camp.Codi
                    .StartPosition = FormStartPosition.Manual
                    .Localizacion = p
                    .MostrarOperaciones = mostrarOperaciones
                    .ListaVCamp = m_aplicacio.ObtenirLlistaVcampNumerics(Me.Camp)

                    Dim decimalTemp As Decimal
                    ' The edited text is reformatted by the field and parsed with
                    ' Formatejadors.nfibd. Unparsable text, such as an empty box, starts the
                    ' calculator at zero.
                    If Decimal.TryParse(Me.Camp.ReformataValor(Me.ValorEditat), Globalization.NumberStyles.Number, Formatejadors.nfibd, decimalTemp) Then
                        .ValorInicial = decimalTemp
                    Else
                        .ValorInicial = 0D
                    End If

                    If mostrarOperaciones Then
                        .OperacionesDesglose = Me.Camp.OperacionsDesglos
                        .OperacionesComentario = Me.Camp.OperacionsComentari
                    End If

                    ' Only an OK result writes back. When operations are shown, the stored
                    ' breakdown and comment are replaced. The text becomes the result formatted to
                    ' the field's NumDecimals.
                    If .ShowDialog(Me.ParentForm) = DialogResult.OK Then
                        'Asignamos las operaciones, Campo de operaciones si existia sera reemplazado por el nuevo.
                        If mostrarOperaciones Then
                            Me.Camp.OperacionsComentari = .OperacionesComentario
                            Me.Camp.OperacionsDesglos = .OperacionesDesglose
                        End If
                        txtEdicio.Text = .ResultadoVisu(Me.Camp.NumDecimals)
                    End If
                End With
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts a client point to screen coordinates, then subtracts the screen's Bounds origin so
    ''' the result is relative to that monitor.
    ''' </summary>
    Private Function PointToCurrentScreen(ByVal location As Point, ByVal scn As Screen) As Point

        Dim rectLoc As Rectangle = scn.Bounds
        Dim realLoc As Point = MyClass.PointToScreen(location)

        Return New Point(realLoc.X - rectLoc.X, realLoc.Y - rectLoc.Y)

    End Function

End Class
