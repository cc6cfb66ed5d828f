Public Class ControlEdicioTexteScrollable
    Inherits ControlBase

    Dim _zoom As Double
    ''' <summary>
    ''' Refreshed from Location.Y on each TractaScroll call.
    ''' </summary>
    Dim _posLocationY As Integer

    ''' <summary>
    ''' The field and the application are stored before CanviaLocalitzacio, which reads them. The
    ''' OnChange handler added on c is removed through m_camp, the same object, when the control is
    ''' disposed.
    ''' </summary>
    Public Sub New(ByVal app As Negocio.Aplicacion, ByVal c As Negocio.Camp, ByVal rect As Rectangle, ByVal zoom As Double)

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' assigna traduccios al control
        InicialitzaControls()

        Me.m_aplicacio = app
        Me.m_camp = c
        Me._zoom = zoom

        AddHandler c.OnChange, AddressOf Camp_OnChange

        ' Tab and Enter reach the text box; PreviewKeyDown then decides whether they also move to
        ' another field.
        Me.txtEdicio.AcceptsTab = True
        Me.txtEdicio.AcceptsReturn = True

        ' menu contextual
        If Me.m_camp.DescripcioAjuda <> String.Empty Then
            ' posem la linea de separacio
            Me.txtEdicio.ContextMenuStrip.Items.Add(New ToolStripSeparator())
            ' The help entry is added after Select All, and only when the field has help text.
            Dim opcioAjuda As New ToolStripMenuItem(My.Resources.Strings.ControlEdicioTexte_ContextMenuStrip_MenuAjuda, Nothing, New EventHandler(AddressOf Me.cmdAjuda_Click))
            Me.txtEdicio.ContextMenuStrip.Items.Add(opcioAjuda)
        End If

        Me.CanviaLocalitzacio(rect, zoom)

        Me.txtEdicio.TipusEdicio = Me.m_camp.TipusCamp

        Me.txtEdicio.Text = Me.m_camp.Valor

        ' Caret at the start with nothing selected, so the first arrow key is judged from position
        ' 0.
        Me.txtEdicio.SelectionStart = 0
        Me.txtEdicio.SelectionLength = 0

    End Sub

    Public Overrides Sub CanviaLocalitzacio(rect As Rectangle, zoom As Double)

        MyBase.CanviaLocalitzacio(rect, zoom)

        Me.SuspendLayout()

        ' Establece les propietats 
        Me.txtEdicio.Multiline = m_camp.Multilinea
        ' Pixel size is the application's control font size times the zoom, rounded: 12 at zoom
        ' 1.25 gives 15.
        Me.txtEdicio.Font = New Drawing.Font("Arial", System.Convert.ToInt32(Me.m_aplicacio.Propietats.MidaFontControl * zoom), FontStyle.Regular, GraphicsUnit.Pixel)

        ' la mida depen de si es multilinea o no
        If Me.m_camp.Multilinea Then
            ' A multiline box takes the full field height and the control is 3 pixels taller: a 60
            ' pixel field gives 63.
            Me.txtEdicio.Height = rect.Height
            Me.Size = New Drawing.Size(rect.Width, Me.txtEdicio.Height + 3)
        Else
            ' The length limit is set only for single-line fields. Multiline ones keep the current
            ' MaxLength, 0 from the designer, which means no limit.
            Me.txtEdicio.MaxLength = Me.m_camp.LongitudMaxima
            Me.Size = New Drawing.Size(rect.Width, rect.Height)
        End If

        Me.Location = rect.Location

        Me.txtEdicio.Focus()
        Me.ResumeLayout()

    End Sub

    Public Overrides Sub CopiarContingut()

        Me.txtEdicio.Copy()

    End Sub

    Public Overrides Sub EnganxarContingut()

        If System.Windows.Forms.Clipboard.ContainsText Then
            Me.txtEdicio.Paste()
        End If

    End Sub

    Public Overrides Sub TallarContingut()

        Me.txtEdicio.Cut()

    End Sub

    Public Overrides ReadOnly Property ValorEditat() As String
        Get
            Return Me.txtEdicio.Text
        End Get
    End Property

    ''' <summary>
    ''' Scrolls first, then passes the key to field movement only at the edge of the text. Right and
    ''' PageDown move on only with the caret at the end. Left and PageUp move on only at the start
    ''' and when the whole text is not selected: "abc" fully selected stays. AndAlso binds tighter
    ''' than OrElse, so with empty text Left moves on. Keys with modifiers never match these cases
    ''' and are always passed on.
    ''' </summary>
    Private Sub txtEdicio_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtEdicio.PreviewKeyDown

        Me.TractaScroll()

        Dim s_aux As String = Me.txtEdicio.Text

        Select Case e.KeyData

            Case Keys.Right

                ' controlem si estem a la darrera posició
                If Me.txtEdicio.SelectionStart <> s_aux.Length Then
                    Exit Sub
                End If

            Case Keys.Left

                ' controlem si estem a la primera posició
                ' i no es una seleccio total del text
                If Me.txtEdicio.SelectionStart <> 0 OrElse _
                   Me.txtEdicio.SelectionLength = s_aux.Length _
                   AndAlso s_aux.Length > 0 Then
                    Exit Sub
                End If

            Case Keys.PageDown

                ' controlem si estem a la darrera posició
                If Me.txtEdicio.SelectionStart <> s_aux.Length Then
                    Exit Sub
                End If

            Case Keys.PageUp

                ' controlem si estem a la primera posició
                ' i no es una seleccio total del text
                If Me.txtEdicio.SelectionStart <> 0 OrElse _
                   Me.txtEdicio.SelectionLength = s_aux.Length _
                   AndAlso s_aux.Length > 0 Then
                    Exit Sub
                End If

            Case Keys.Enter

                ' mai controlem enter en un camp multilinia
                If Me.txtEdicio.Multiline Then
                    Exit Sub
                End If

            Case Else

        End Select

        Me.TractaMovimentCamps(e.KeyData)

    End Sub

    Private Sub cmdDeshacer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeshacer.Click

        Me.txtEdicio.Undo()

    End Sub


    Private Sub cmdCortar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCortar.Click

        Me.TallarContingut()

    End Sub

    Private Sub cmdCopiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopiar.Click

        Me.CopiarContingut()

    End Sub

    Private Sub cmdPegar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPegar.Click

        Me.EnganxarContingut()

    End Sub

    Private Sub cmdSeleccionarTodo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSeleccionarTodo.Click

        Me.txtEdicio.SelectAll()

    End Sub

    Private Sub cmdAjuda_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.MostrarAjuda()

    End Sub

    Private Sub ControlEdicioTexte_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

        If Not Me.m_camp Is Nothing Then
            RemoveHandler Me.m_camp.OnChange, AddressOf Me.Camp_OnChange
        End If

    End Sub

    Private Sub Camp_OnChange(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.txtEdicio.Text = Me.Camp.Valor

    End Sub

    ''' <summary>
    ''' Runs only when the parent is a UserControl. The caret index is clamped to the last
    ''' character; with empty text it becomes -1.
    ''' </summary>
    Private Sub TractaScroll()
        ' aquesta funcio controla que el quadre de edicio estigui visible,
        ' tingui o no scroll

        ' si el pare no fos un formulari fem la tramitacio
        If TypeOf Me.Parent Is UserControl Then

            Dim i_carac As Integer = Me.txtEdicio.SelectionStart

            If i_carac >= Me.txtEdicio.TextLength Then
                i_carac = Me.txtEdicio.TextLength - 1
            End If

            Dim pt_lloc As Point = Me.txtEdicio.GetPositionFromCharIndex(i_carac)

            ' obtenim el UserControl pare
            Dim uc = CType(Me.Parent, UserControl)
            ' obtenim la posicio real del quadre de text
            Me._posLocationY = Me.Location.Y
            ' Location is already in the parent's view, which moves its children when it scrolls,
            ' so caret y in the view is the caret y in the box plus the control's top. Caret 30
            ' and top 100 give 130. At zoom 1 with a parent 300 high, 130 plus the 42 pixel
            ' margin fits, so no scroll happens.
            Dim nova_posY As Integer = pt_lloc.Y + Me._posLocationY

            ' mirem si estem dintre de la zona visible
            If nova_posY + Convert.ToInt32(42 * Me._zoom) > uc.Height OrElse nova_posY < 0 Then
                ' fem scroll per que torni a ser visible
                ' The target is in page terms: the caret's place in the view plus the current
                ' offset. The horizontal position is kept.
                uc.AutoScrollPosition = New Point(uc.HorizontalScroll.Value, nova_posY + uc.VerticalScroll.Value)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Replaces the designer's literal menu texts with resource strings, so it must run after
    ''' InitializeComponent.
    ''' </summary>
    Private Sub InicialitzaControls()

        Me.cmdDeshacer.Text = My.Resources.Strings.ControlEdicioTexteScrollable_cmdDeshacer_Text
        Me.cmdCopiar.Text = My.Resources.Strings.ControlEdicioTexteScrollable_cmdCopiar_Text
        Me.cmdCortar.Text = My.Resources.Strings.ControlEdicioTexteScrollable_cmdCortar_Text
        Me.cmdPegar.Text = My.Resources.Strings.ControlEdicioTexteScrollable_cmdPegar_Text
        Me.cmdSeleccionarTodo.Text = My.Resources.Strings.ControlEdicioTexteScrollable_cmdSeleccionarTodo_Text

    End Sub

End Class
