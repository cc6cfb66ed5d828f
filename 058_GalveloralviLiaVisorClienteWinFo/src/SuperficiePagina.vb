Imports Galvelor.alviLia.Visor.Base
Imports Galvelor.alviLia.Visor.Negocio

Public Class SuperficiePagina

  ''' <summary>
  ''' Win32 message ids 0x100 and 0x104.
  ''' </summary>
  Private Const WM_KEYDOWN As Integer = 256
  Private Const WM_SYSKEYDOWN As Integer = 260

  Private _aplicacio As Aplicacion
  Private _visorPagina As VisorPagina = Nothing
  Private _editActiu As IEditorCamp
  Private _campAnterior As Camp
  Private _paginaMostrada As Pagina = Nothing
  Private _pintarRectangle As Boolean

  Public Property PintarRectangle() As Boolean
    Get
      Return _pintarRectangle
    End Get
    Set(ByVal Value As Boolean)
      _pintarRectangle = Value
    End Set
  End Property

  Public Property VisorPagina() As VisorPagina
    Get
      Return _visorPagina
    End Get
    Set(ByVal Value As VisorPagina)
      _visorPagina = Value
    End Set
  End Property

  Public ReadOnly Property FactorZoom() As Double
    Get
      Return Me.supGrafica.Zoom
    End Get
  End Property

  Public Sub Inicialitza(ByVal app As Aplicacion)
    _aplicacio = app

    'Inicialitzem les dues superficies gràfiques
    Me.supGrafica.Inicialitza(_aplicacio)
  End Sub

  Public Sub VisualitzaPagina(ByVal pagina As Pagina)
    ' Handlers move only when the page changes, so showing the same page again does not subscribe
    ' twice.
    If Not pagina Is _paginaMostrada Then
      Me.EliminarHandlers(_paginaMostrada)
      _paginaMostrada = pagina
      Me.AfegirHandlers(_paginaMostrada)
    End If
    ' Runs even for the same page. Unless the application remembers the last field, the first
    ' field is activated again.
    MostraPagina(_paginaMostrada, Not _aplicacio.RecordarUltimCampPagina)
  End Sub

  Private Sub AfegirHandlers(ByVal pagina As Pagina)
    If pagina Is Nothing Then Return
    ' Instal·lem els handlers dels events que disparen els camps de
    ' la pàgina.
    AddHandler pagina.Camps.OnItemShow, New ItemShowHandler(AddressOf Me.Camps_OnItemShow)
    AddHandler pagina.Camps.OnItemChange, New ItemChangeHandler(AddressOf Me.Camps_OnItemChange)
    AddHandler pagina.Camps.OnItemBeginUpdate, New ItemBeginUpdateHandler(AddressOf Me.Camps_OnItemBeginUpdate)
    AddHandler pagina.Camps.OnItemEndUpdate, New ItemEndUpdateHandler(AddressOf Me.Camps_OnItemEndUpdate)
  End Sub

  Private Sub EliminarHandlers(ByVal pagina As Pagina)
    If pagina Is Nothing Then Return
    ' Desinstal·lem els handlers dels events que disparen els camps de
    ' la pàgina.
    RemoveHandler pagina.Camps.OnItemShow, New ItemShowHandler(AddressOf Me.Camps_OnItemShow)
    RemoveHandler pagina.Camps.OnItemChange, New ItemChangeHandler(AddressOf Me.Camps_OnItemChange)
    RemoveHandler pagina.Camps.OnItemBeginUpdate, New ItemBeginUpdateHandler(AddressOf Me.Camps_OnItemBeginUpdate)
    RemoveHandler pagina.Camps.OnItemEndUpdate, New ItemEndUpdateHandler(AddressOf Me.Camps_OnItemEndUpdate)
  End Sub

  Private Sub Camps_OnItemShow(ByVal item As ItemBase, ByVal e As EventArgs)
    'Comprovem si la pàgina està seleccionada.
    If Not _visorPagina.Selected Then Return

    'Posem el focus en controls de modificació quan un objecte passa a visible.
    If _aplicacio.Modificable Then
      'Si el Item que ha disparat l'esdeveniment és un camp...
      If TypeOf (item) Is Camp Then
        Dim camp As Camp = CType(item, Camp)

        'Situem l'scrollbar vertical
        MostraCampSiCal(camp)

        ' An existing active VisorCamp is repointed to the current editor. A new one is created
        ' and announced only when an editor exists.
        If _aplicacio.ActiveVisorCamp IsNot Nothing Then
          _aplicacio.ActiveVisorCamp.EditorCamp = _editActiu
        Else
          If _editActiu IsNot Nothing Then
            _aplicacio.ActiveVisorCamp = New VisorCamp(_editActiu, Me)
            _aplicacio.VisorCampShow(Me, New EventArgs)
          End If
        End If
        If _editActiu IsNot Nothing Then
          Me.supGrafica.SuspendLayout()
          ' Every editor returned by CreaControlEdicio is expected to be a Control.
          Dim ctrlEditor As Control = CType(_editActiu, Control)
          Me.supGrafica.ScrollControlIntoView(ctrlEditor)
          Dim limit As Integer
          ' Scrollable text editors are measured by their top edge; other editors by their bottom
          ' edge.
          If TypeOf ctrlEditor Is ControlEdicioTexteScrollable Then
            limit = ctrlEditor.Location.Y
          Else
            limit = ctrlEditor.Location.Y + ctrlEditor.Height
          End If
          ' Scroll back to the top only when the show did not come from a click, and the editor's
          ' limit in page coordinates (Location.Y plus the scroll offset) falls within the first
          ' screen height. For example, with Height 400, scroll 150 and an editor bottom shown at
          ' 230, 230 < 250, so the page scrolls to 0.
          If Not camp.Clicked AndAlso limit < Me.supGrafica.Height - Me.supGrafica.VerticalScroll.Value Then
            ' AutoScrollPosition reads back negative offsets but is set with positive ones, hence
            ' Math.Abs to keep the horizontal position.
            Me.supGrafica.AutoScrollPosition = New Point(Math.Abs(Me.supGrafica.AutoScrollPosition.X), 0)
          End If
          Me.supGrafica.ResumeLayout(False)
        End If
      End If
    End If
  End Sub

  Private Sub Camps_OnItemChange(ByVal item As ItemBase, ByVal e As EventArgs)
    If TypeOf item Is Camp Then
      Dim camp As Camp = CType(item, Camp)

      ' Redibuixem el camp a la superfície gràfica.
      supGrafica.PintaCamp(camp)

      ' Si l'usuari pot modificar les dades.
      If _aplicacio.Modificable AndAlso Not _editActiu Is Nothing AndAlso _editActiu.Camp Is camp Then

        'Si l'objecte està esborrat doncs esborrem el control d'edició
        If Not (camp.Estat = Camp.eEstat.Inicial) Then
          _campAnterior = Nothing
          Me.AmagaControlEdicio()
          _aplicacio.ActivePagina.Camps.Selected = Nothing
          _aplicacio.ActiveFormulario.ActivarPrimerCamp()
          If Not _aplicacio.ActivePagina.ActiveCamp Is Nothing Then
            _aplicacio.ActivePagina.ActiveCamp.Show()
          End If

          'Si el camp és invisible i per tant esborrat: esborrem el control d'edició
        Else
          If Not camp.Visible Then
            _campAnterior = camp
            Me.AmagaControlEdicio()
          End If
        End If
      End If
    End If
  End Sub

  Private Sub Camps_OnItemBeginUpdate(ByVal item As ItemBase, ByVal sArgs As StringArgs, ByRef cancel As Boolean)
    If TypeOf (item) Is alviLia.Visor.Negocio.Camp Then
      ' The cancel flag is passed by reference so the page can veto the update. _paginaMostrada is
      ' set here because handlers are attached only to it.
      _paginaMostrada.BeginUpdate(sArgs.Data, cancel)
    End If
  End Sub

  Private Sub Camps_OnItemEndUpdate(ByVal item As ItemBase, ByVal e As EventArgs)
    If TypeOf (item) Is alviLia.Visor.Negocio.Camp Then
      _paginaMostrada.EndUpdate()
    End If
  End Sub

  Public Sub VisualitzaPaginaActual()
    ' False keeps the page's remembered active field.
    MostraPagina(_visorPagina.Pagina, False)
  End Sub

  Public Sub GuardaEstat()
    If _aplicacio.Modificable AndAlso Not _editActiu Is Nothing Then
      ' Saltem cap a l'esquerra i validem el camp filtre
      Dim undoRedo As Boolean = False
      ' Unlike ValidaControlEdicio, this passes False. The result is not checked, and the editor
      ' is closed either way.
      _editActiu.ValidarValor(False, undoRedo)
      ' Guardem el camp.
      _campAnterior = _editActiu.Camp
      Me.AmagaControlEdicio()
    End If
  End Sub

  Public Sub FerZoom(ByVal factorZoom As Double)
    Me.supGrafica.Zoom = factorZoom
    MostraControlEdicio(_editActiu)
  End Sub

  Public Sub FerZoom(ByVal valor As eTipusZoomAjustament)
    Select Case valor
      ' Cap leaves zoom and editor position unchanged.
      Case eTipusZoomAjustament.Cap
      Case Else
        Me.supGrafica.ZoomAjustar(valor)
        MostraControlEdicio(_editActiu)
    End Select
  End Sub

  Public Sub FerPosicioScrollbar(ByVal valor As eTipusPosicionamentScrollbar)
    ' Posicionem l'ScrollBar
    Dim alsReals As Point = Me.supGrafica.AutoScrollPosition
    Select Case valor
      Case eTipusPosicionamentScrollbar.Dreta
        ' Width and Height serve as targets past the end; Windows Forms clamps AutoScrollPosition
        ' to the scroll range, which gives the far edge.
        Me.supGrafica.AutoScrollPosition = New Point(Me.supGrafica.Width, Math.Abs(alsReals.Y))
      Case eTipusPosicionamentScrollbar.Esquerra
        Me.supGrafica.AutoScrollPosition = New Point(0, Math.Abs(alsReals.Y))
      Case eTipusPosicionamentScrollbar.Avall
        Me.supGrafica.AutoScrollPosition = New Point(Math.Abs(alsReals.X), Me.supGrafica.Height)
      Case eTipusPosicionamentScrollbar.Amunt
        Me.supGrafica.AutoScrollPosition = New Point(Math.Abs(alsReals.X), 0)
    End Select
    MostraControlEdicio(_editActiu)
  End Sub

  Private Sub supGrafica_MouseDown(sender As Object, e As MouseEventArgs) Handles supGrafica.MouseDown
    ' Si no tenim la pàgina seleccionada
    If Not _visorPagina Is Nothing AndAlso Not _visorPagina.Selected Then
      _visorPagina.Selected = True
    End If

    Dim puntSuperficie As Point = Me.supGrafica.CoordenadesSuperficie2CoordenadesDocument(e.Location)
    Dim camp As Camp = Me.supGrafica.TrobaCamp(puntSuperficie)
    If Not camp Is Nothing Then
      camp.Selected = True
      camp.Clicked = True
      ' Checked again because setting Selected may not take effect for every field.
      If camp.Selected Then
        camp.Show()
      End If
    End If
  End Sub

  Public Sub New()
    ' Aquesta crida és requerida per Windows.Forms Designer.
    Me.InitializeComponent()

    ' Afegim qualsevol inicialització després de la crida a InitializeComponent()
    _pintarRectangle = False
  End Sub

  Private Sub MostraPagina(ByVal p As Pagina, ByVal posicionarPrimerCamp As Boolean)
    If p Is Nothing Then Exit Sub

    ' Si no tenim la pàgina seleccionada
    If Not p.Selected Then
      p.Selected = True
    End If

    'Si estem en mode edició i existeix un camp actiu
    If _aplicacio.Modificable AndAlso Not _editActiu Is Nothing Then
      _campAnterior = _editActiu.Camp
      AmagaControlEdicio()
    End If

    supGrafica.ShowPagina(p)

    ' Si no cal recordar el camp actiu de la pàgina
    If p.ActiveCamp Is Nothing OrElse posicionarPrimerCamp Then
      ' -Posicionem el primer camp del formulari
      _aplicacio.ActiveFormulario.ActivarPrimerCamp()

      If Not p.ActiveCamp Is Nothing Then
        p.ActiveCamp.Show()
      End If

      ' En cas que s'hagi de recordar el camp
    Else
      ' Situem la pàgina activa
      p.ActiveCamp.Show()
    End If
  End Sub

  Private Sub MostraCampSiCal(ByVal camp As Camp)
    ' Només tractem la resta del mètode si estem en mode edició
    If Not _aplicacio.Modificable Then
      Exit Sub
    End If

    ' Comprovem que el camp es selecte
    If Not camp.Selected Then
      camp.Selected = True
    End If

    ' Si el camp no està seleccionat busquem un altre camp activable
    If Not camp.Selected Then
      Dim ind As Integer = _paginaMostrada.Camps.IndexOf(camp)
      Dim nouCamp As Camp = _aplicacio.ActiveFormulario.DonaSeguentCampActivable(camp)
      If nouCamp Is Nothing Then
        Exit Sub
      Else
        camp = nouCamp
        camp.Selected = True
      End If
    End If

    ' El camp ha canviat. Caldrà que se li reassigni un control d'edició?
    If _editActiu Is Nothing Then
      _editActiu = CreaControlEdicio(camp)
    Else
      If Not _editActiu.EditorVisible Then
        If _editActiu.Camp Is camp Then
          MostraControlEdicio(_editActiu)
        Else
          ' Guardem el Camp d'Edició
          _campAnterior = _editActiu.Camp
          AmagaControlEdicio()
          ' Generem un nou camp d'Edició
          _editActiu = CreaControlEdicio(camp)
        End If
      Else
        If _editActiu.Camp Is camp Then
          MostraControlEdicio(_editActiu)
        Else
          ' On failed validation the current editor stays. The field being moved to is deselected
          ' and hidden, and selection returns to the field being edited.
          If ValidaControlEdicio(_editActiu) Then
            ' Guardem el Camp d'Edició
            _campAnterior = _editActiu.Camp
            AmagaControlEdicio()
            ' Generem un nou camp d'Edició
            _editActiu = CreaControlEdicio(camp)
          Else
            ' torna el focus sobre l'etiqueta que s'ha sortit
            camp.Selected = False
            camp.Visible = False
            _editActiu.Camp.Selected = True
          End If
        End If
      End If
    End If
  End Sub

  Private Function CreaControlEdicio(ByVal camp As Camp) As IEditorCamp
    Dim rectangle As Rectangle = supGrafica.ObtenirRectangleClientCamp(camp)
    ' Fields taller than 10 px get a 3 px margin on each side, e.g. 100x20 at (50,40) becomes
    ' 106x26 at (47,37). MostraControlEdicio applies the same rule, so both must change together.
    If rectangle.Height > 10 Then rectangle.Inflate(3, 3)
    Return ControlBase.CreaControlEdicio(_aplicacio, camp, rectangle, Me.supGrafica.Zoom, supGrafica)
  End Function

  Private Sub MostraControlEdicio(ByVal editor As IEditorCamp)
    If editor Is Nothing Then Exit Sub

    ' Recomputed from the field each time because the client rectangle depends on the current zoom
    ' and scroll. Called after zoom, scroll and resize.
    Dim rectangle As Rectangle = supGrafica.ObtenirRectangleClientCamp(editor.Camp)
    If rectangle.Height > 10 Then rectangle.Inflate(3, 3)
    editor.EditorVisible = True
    editor.CanviaLocalitzacio(rectangle, supGrafica.Zoom)
  End Sub

  Private Sub AmagaControlEdicio()
    If Not _editActiu Is Nothing Then
      ' Command button fields stay visible after their editor closes. Every other field is marked
      ' not visible.
      If Not (_editActiu.Camp.TipusEditorCamp = Camp.eTipusEditorCamp.BotoCommand) Then
        _editActiu.Camp.Visible = False
      Else
        _editActiu.Camp.Visible = True
      End If
      _editActiu.EditorVisible = False
      _editActiu.TancaEditor()
      _editActiu = Nothing
    End If
    ' Cleared even when there is no editor.
    _aplicacio.ActiveVisorCamp = Nothing
  End Sub

  Private Function ValidaControlEdicio(ByVal controlEdicio As IEditorCamp) As Boolean
    If controlEdicio Is Nothing Then
      Return True

    Else
      ' Saltem cap a l'esquerra i validem el camp filtre
      Dim undoRedo As Boolean = False
      Return controlEdicio.ValidarValor(True, undoRedo)
    End If
  End Function

  Private Sub supGrafica_Resize(sender As Object, e As EventArgs) Handles supGrafica.Resize
    MostraControlEdicio(_editActiu)
  End Sub

  Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) _
  As Boolean
    ' Page Up/Down switch pages only while no editor is visible, so an open editor keeps these
    ' keys. The key is consumed even when there is no page to move to. keyData includes modifiers,
    ' so Shift+Page Up passes through.
    If _editActiu Is Nothing OrElse Not _editActiu.EditorVisible Then
      If msg.Msg = WM_KEYDOWN OrElse msg.Msg = WM_SYSKEYDOWN Then
        Select Case keyData
          Case Keys.Prior
            If _aplicacio.ActiveFormulario.AnteriorPagina Then
              _aplicacio.ActiveFormulario.ActivePagina.Show()
            End If
            Return True
          Case Keys.Next
            If _aplicacio.ActiveFormulario.SeguentPagina Then
              _aplicacio.ActiveFormulario.ActivePagina.Show()
            End If
            Return True
        End Select
      End If
    End If
    Return MyBase.ProcessCmdKey(msg, keyData)
  End Function

  Private Sub SuperficiePagina_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' Requires Inicialitza to have run before the control loads. Quit and form close both lead to
    ' SortirAplicacio. Removing a handler that is no longer attached does nothing, so running it
    ' twice is harmless.
    AddHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
    If Me.ParentForm IsNot Nothing Then AddHandler Me.ParentForm.FormClosed, AddressOf Me.ParentForm_FormClosed
  End Sub

  Private Sub SuperficiePagina_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
    If _pintarRectangle Then
      Using pen As New System.Drawing.Pen(System.Drawing.Color.Red, 2)
        e.Graphics.DrawRectangle(pen, New Rectangle(1, 1, Width - 2, Height - 2))
      End Using
    End If
  End Sub

  ' A surface closed in its pane is disposed there, so its page and quit hooks go with it.
  Private Sub SuperficiePagina_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
    SortirAplicacio()
  End Sub

  Private Sub ParentForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
    SortirAplicacio()
  End Sub

  Private Sub Aplicacion_OnQuit(sender As Object, e As EventArgs)
    SortirAplicacio()
  End Sub

  Private Sub SortirAplicacio()
    RemoveHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
    If Me.ParentForm IsNot Nothing Then RemoveHandler Me.ParentForm.FormClosed, AddressOf Me.ParentForm_FormClosed

    Me.EliminarHandlers(_paginaMostrada)
  End Sub
End Class

#Region "Classes auxiliars"
Friend Class TextBoxEx
  Inherits TextBox

  Private Const EM_GETLINECOUNT As Integer = &HBA
  Private Const EM_LINEFROMCHAR As Integer = &HC9
  Private Const ES_AUTOVSCROLL As Integer = &H40

  Private _tipusEdicio As Camp.eTipusCamp = Camp.eTipusCamp.Text

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Desactiva el desplazamiento vertical automático del campo de texto.
  ''' </summary>
  Protected Overrides ReadOnly Property CreateParams() As CreateParams
    Get
      Dim cp As CreateParams = MyBase.CreateParams
      ' Clearing ES_AUTOVSCROLL stops the box scrolling up when text reaches the last visible
      ' line.
      cp.Style = cp.Style And (Not ES_AUTOVSCROLL)
      Return cp
    End Get
  End Property

  ''' <summary>
  ''' Número de líneas del campo de texto.
  ''' </summary>
  Public ReadOnly Property [LineCount]() As Integer
    Get
      ' Reading Handle creates the window if needed. For empty text the edit control reports 1
      ' line.
      Dim m As System.Windows.Forms.Message = System.Windows.Forms.Message.Create(Me.Handle, TextBoxEx.EM_GETLINECOUNT, IntPtr.Zero, IntPtr.Zero)
      DefWndProc(m)
      Return m.Result.ToInt32
    End Get
  End Property

  ''' <summary>
  ''' Línea del cursor.
  ''' </summary>
  Public ReadOnly Property [LineCursorPosition]() As Integer
    Get
      'Obtenemos la posición del caret y la línea en que se encuentra
      Dim wParam As IntPtr = New IntPtr(Me.SelectionStart + Me.SelectionLength)
      ' The caret is taken as the end of the selection. The result is a zero-based line index.
      Dim m As System.Windows.Forms.Message = System.Windows.Forms.Message.Create(Me.Handle, TextBoxEx.EM_LINEFROMCHAR, wParam, IntPtr.Zero)
      DefWndProc(m)
      Return m.Result.ToInt32
    End Get
  End Property

  ''' <summary>
  ''' Empezamos a controlar los caracteres que se pueden introducir en función del tipo de camp
  ''' </summary>
  Private Sub TextBoxEx_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    Dim carActual As Char = e.KeyChar
    ' Only the set of characters is checked, not their position or count. Control characters such
    ' as Backspace always pass. Lletres and Text accept anything. Pasted or assigned text does not
    ' go through KeyPress.
    Select Case _tipusEdicio
      Case Camp.eTipusCamp.Enter
        If Char.IsControl(carActual) OrElse _
           Char.IsDigit(carActual) OrElse _
           carActual = "." OrElse _
           carActual = "-" Then
          'Permitido
        Else
          'Evento cancelado
          e.Handled = True
        End If
      Case Camp.eTipusCamp.Numero
        If Char.IsControl(carActual) OrElse _
           Char.IsDigit(carActual) OrElse _
           carActual = "." OrElse _
           carActual = "-" OrElse _
           carActual = "," Then
          'Permitido
        Else
          'Evento cancelado
          e.Handled = True
        End If
      Case Camp.eTipusCamp.Lletres
      Case Camp.eTipusCamp.Text
      Case Camp.eTipusCamp.Data
        If Char.IsControl(carActual) OrElse _
           Char.IsDigit(carActual) OrElse _
           carActual = "." OrElse _
           carActual = "-" OrElse _
           carActual = "/" Then
          'Permitido
        Else
          'Evento cancelado
          e.Handled = True
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Tipo de edición que tendra el camp de texto.
  ''' </summary>
  Public Property TipusEdicio() As Camp.eTipusCamp
    Get
      Return _tipusEdicio
    End Get
    Set(ByVal Value As Camp.eTipusCamp)
      _tipusEdicio = Value
    End Set
  End Property
End Class
#End Region
