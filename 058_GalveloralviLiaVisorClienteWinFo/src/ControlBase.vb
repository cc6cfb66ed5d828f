' Base user control for the in-place editors that edit one field of a form page. A shared factory
' picks the concrete editor from the field's editor type, attaches it to a parent, focuses it and
' starts its tooltip timer. Keyboard handling validates the edited text against the business
' field, then asks the active form to move to another field or page. ValidarValor turns each
' validation result of the field into a message and decides whether the editor may be left. Each
' editor owns at most one help window and one tooltip, and closes them when it is clicked, hidden
' or disposed.
Option Explicit On

Imports Galvelor.alviLia.Visor.Negocio

Partial Public MustInherit Class ControlBase
    Inherits UserControl
    Implements IEditorCamp

    ''' <summary>
    ''' Window message codes compared in ProcessCmdKey, so that Tab interception happens only on
    ''' key-down messages, normal or with Alt.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_SYSKEYDOWN As Integer = &H104

    ''' <summary>
    ''' Not assigned in this class; ValidarValor, TractaMovimentCamps, MostrarAjuda and the tooltip
    ''' timer dereference both, so a derived editor must set them before any of those run.
    ''' </summary>
    Protected m_camp As Camp
    Protected m_aplicacio As Aplicacion

    ''' <summary>
    ''' Clipboard operations depend on the inner control of each concrete editor, so every subclass
    ''' must supply them.
    ''' </summary>
    Public MustOverride Sub CopiarContingut() Implements IEditorCamp.CopiarContingut

    Public MustOverride Sub EnganxarContingut() Implements IEditorCamp.EnganxarContingut

    Public MustOverride Sub TallarContingut() Implements IEditorCamp.TallarContingut

    ''' <summary>
    ''' Protected because the class is MustInherit; editors are built through CreaControlEdicio.
    ''' </summary>
    Protected Sub New()
        InitializeComponent()
    End Sub

#Region " Procediments Públics " '===========================================================

    Public ReadOnly Property Camp() As Negocio.Camp Implements IEditorCamp.Camp
        Get
            Return m_camp
        End Get
    End Property

    Public Property EditorVisible() As Boolean Implements IEditorCamp.EditorVisible
        Get
            Return Me.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when TipusEditorCamp matches none of the six cases. In each branch Parent is
    ''' set in the initializer, so the editor is already on the parent when Focus is called, and the
    ''' tooltip timer starts so the tooltip appears after the timer interval rather than at once.
    ''' </summary>
    Public Shared Function CreaControlEdicio(ByVal app As Aplicacion, ByVal c As Negocio.Camp, ByVal rect As Rectangle, ByVal zoom As Double, ByVal parent As Control) As IEditorCamp
        Dim res As IEditorCamp = Nothing
        Select Case c.TipusEditorCamp
            Case Negocio.Camp.eTipusEditorCamp.Texte
                Dim x As New ControlEdicioTexte(app, c, rect, zoom) With {.Parent = parent}
                x.Focus()
                x.TimerTooltip.Enabled = True
                res = x
            Case Negocio.Camp.eTipusEditorCamp.Llista
                Dim x As New ControlEdicioLlista(app, c, rect, zoom) With {.Parent = parent}
                x.Focus()
                x.TimerTooltip.Enabled = True
                res = x
            Case Negocio.Camp.eTipusEditorCamp.LlistaJerarquica
                Dim x As New ControlEdicioLlistaJerarquica(app, c, rect, zoom) With {.Parent = parent}
                x.Focus()
                x.TimerTooltip.Enabled = True
                res = x
            Case Negocio.Camp.eTipusEditorCamp.Creu
                Dim x As New ControlEdicioCreu(app, c, rect, zoom) With {.Parent = parent}
                x.Focus()
                x.TimerTooltip.Enabled = True
                res = x
            Case Negocio.Camp.eTipusEditorCamp.TexteScrollable
                Dim x As New ControlEdicioTexteScrollable(app, c, rect, zoom) With {.Parent = parent}
                x.Focus()
                x.TimerTooltip.Enabled = True
                res = x
            Case Negocio.Camp.eTipusEditorCamp.Boto
                Dim x As New ControlBoto(app, c, rect, zoom) With {.Parent = parent}
                x.Focus()
                x.TimerTooltip.Enabled = True
                res = x
        End Select
        Return res
    End Function


    ''' <summary>S'ha canviat de pàgina o de zoom</summary>
    Public Overridable Sub CanviaLocalitzacio(ByVal rect As Rectangle, ByVal zoom As Double) Implements IEditorCamp.CanviaLocalitzacio
        ' The tooltip was built from the old bounds, so it is discarded; toolTip_Disposed then
        ' clears the field, and the Is Nothing check in TimerTooltip_Tick lets a new one be
        ' created.
        If toolTip IsNot Nothing Then toolTip.Dispose()
    End Sub

    ''' <summary>
    ''' Focus goes back to the parent before disposal, so it does not stay on a control being
    ''' destroyed; Parent must not be Nothing here.
    ''' </summary>
    Public Sub TancaEditor() Implements IEditorCamp.TancaEditor
        Me.Parent.Focus()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Concrete editors override this with their current text; ValidarValor compares it to the
    ''' field's values and passes it to ModificaValorValidant.
    ''' </summary>
    Public Overridable ReadOnly Property ValorEditat() As String Implements IEditorCamp.ValorEditat
        Get
            Return String.Empty
        End Get
    End Property

#End Region


#Region " Propietats " '====================================================================

    ''' <summary>
    ''' Declared WithEvents so the FormClosed and Disposed handlers below can reset them to Nothing;
    ''' Nothing means no window is open, which MostrarAjuda and TimerTooltip_Tick rely on.
    ''' </summary>
    Private WithEvents frmAjuda As frmAjudaCamp
    Private WithEvents toolTip As ControlTooltip

#End Region

#Region " Procediments Protegits " '========================================================

    ''' <summary>
    ''' Works in two passes over keyData: the first pass filters the keys and marks the page keys,
    ''' then the value is validated, and the second pass asks the form for the move. resMoviment
    ''' starts at the enum's zero value for every key except PageDown and PageUp.
    ''' </summary>
    Protected Sub TractaMovimentCamps(ByVal keyData As Keys)
        Dim activar, validat As Boolean
        Dim resMoviment As eResultatMovimentCamps
        Dim posCampNou As Integer

        'Si val False no demanarem confirmació per passar de pàgina
        activar = True

        Select Case keyData
            Case Keys.Next
                resMoviment = eResultatMovimentCamps.IntentCanviPagina
                activar = False

            Case Keys.Prior
                resMoviment = eResultatMovimentCamps.IntentCanviPaginaRetroces
                activar = False

            ' Keys.LButton (1) Or Keys.Back (8) gives 9, the value of Keys.Tab, so this case is
            ' Shift+Tab, which moves to the previous field in the second pass.
            Case (Keys.LButton Or Keys.Back Or Keys.Shift)   ' Retrocés

            ' Arrow keys, Home and End do nothing in this pass; they only fall through to
            ' validation.
            Case Keys.Up
            Case Keys.Down
            Case Keys.Right
            Case Keys.Left
            Case Keys.F1
                MostrarAjuda()

            Case Keys.F12   '    Calculadora
                ' F12 opens a calculator only in text editors; any other editor type ignores it
                ' here.
                If TypeOf (Me) Is ControlEdicioTexte Then
                    Dim x As ControlEdicioTexte
                    x = CType(Me, ControlEdicioTexte)
                    x.MostrarCalculadora()
                End If

            Case Keys.End, Keys.Home
            Case Keys.Tab, Keys.Return, Keys.Escape
            ' Any other key is typed into the field: the text is validated when the field is left.
            Case Else
                Return
        End Select

        ' Saved because a cancelled BeginUpdate turns ValidarCampoActivo off below; every path
        ' after this point restores it, either at the Case Else or at the end.
        validat = m_aplicacio.ValidarCampoActivo
        ' PageDown and PageUp change page without validating the current value. Every other
        ' key listed above validates first.
        If resMoviment <> eResultatMovimentCamps.IntentCanviPagina AndAlso resMoviment <> eResultatMovimentCamps.IntentCanviPaginaRetroces Then
            Dim cancel As Boolean = False
            cancel = False
            ' A failed validation leaves the editor in place and nothing moves. When cancel comes
            ' back True, validation is switched off so the moves that follow do not validate
            ' again.
            If Not ValidarValor(True, cancel) Then Return
            If cancel Then m_aplicacio.ValidarCampoActivo = False
        End If
        ' F12, Home and End reach Case Else in this pass, so they validate the value without
        ' moving. F1 calls MostrarAjuda again, but its Is Nothing check makes the second call do
        ' nothing when the first one opened the window.
        Select Case keyData
            Case Keys.Next
                resMoviment = eResultatMovimentCamps.IntentCanviPagina
                activar = False
            Case Keys.Prior
                resMoviment = eResultatMovimentCamps.IntentCanviPaginaRetroces
                activar = False
            Case Keys.Tab, Keys.Return
                ' MoureCamp also fills posCampNou, which is read only in the GrupPosat case below.
                resMoviment = m_aplicacio.ActiveFormulario.MoureCamp(eTipusMovimentCamps.Seguent, posCampNou)
            Case Keys.Escape, (Keys.LButton Or Keys.Back Or Keys.Shift)   ' Retrocés
                resMoviment = m_aplicacio.ActiveFormulario.MoureCamp(eTipusMovimentCamps.Anterior, posCampNou)
            Case Keys.Up
                resMoviment = m_aplicacio.ActiveFormulario.MoureCamp(eTipusMovimentCamps.Amunt, posCampNou)
            Case Keys.Down
                resMoviment = m_aplicacio.ActiveFormulario.MoureCamp(eTipusMovimentCamps.Avall, posCampNou)
            Case Keys.Right
                resMoviment = m_aplicacio.ActiveFormulario.MoureCamp(eTipusMovimentCamps.Cap_Dreta, posCampNou)
            Case Keys.Left
                resMoviment = m_aplicacio.ActiveFormulario.MoureCamp(eTipusMovimentCamps.Cap_Esquerra, posCampNou)
            Case Keys.F1
                MostrarAjuda()
            Case Else
                m_aplicacio.ValidarCampoActivo = validat
                Return
        End Select

        ' activar is False only for PageDown and PageUp, which change page without asking. A
        ' page-change result returned by MoureCamp, for example Tab on the last field of a page,
        ' keeps activar True and asks for confirmation first. The new page is shown only when
        ' SeguentPagina or AnteriorPagina returns True.
        Select Case resMoviment
            Case eResultatMovimentCamps.IntentCanviPagina
                If activar Then
                    If MsgBox(My.Resources.Missatges.ControlBase_PaginaSeguent, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, My.Resources.Missatges.ControlBase_UltimCampFulla) = MsgBoxResult.Yes Then
                        If m_aplicacio.ActiveFormulario.SeguentPagina() Then CType(m_aplicacio.ActiveFormulario.ActivePagina, Base.ItemBase).Show()
                    End If
                Else
                    If m_aplicacio.ActiveFormulario.SeguentPagina() Then CType(m_aplicacio.ActiveFormulario.ActivePagina, Base.ItemBase).Show()
                End If
            Case eResultatMovimentCamps.IntentCanviPaginaRetroces
                If activar Then
                    If MsgBox(My.Resources.Missatges.ControlBase_PaginaAnterior, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, My.Resources.Missatges.ControlBase_PrimerCampFulla) = MsgBoxResult.Yes Then
                        If m_aplicacio.ActiveFormulario.AnteriorPagina() Then CType(m_aplicacio.ActiveFormulario.ActivePagina, Base.ItemBase).Show()
                    End If
                Else
                    If m_aplicacio.ActiveFormulario.AnteriorPagina() Then CType(m_aplicacio.ActiveFormulario.ActivePagina, Base.ItemBase).Show()
                End If

            ' Moving past the last or before the first field of the whole form only informs the
            ' user; the current field stays active.
            Case eResultatMovimentCamps.IntentMoureCampSeguentCapDalt
                MsgBox(My.Resources.Missatges.ControlBase_UltimCampFormulari, MsgBoxStyle.Information, My.Resources.Missatges.ControlBase_Informacio)
            Case eResultatMovimentCamps.IntentMoureCampAnteriorCapAmunt
                MsgBox(My.Resources.Missatges.ControlBase_PrimerCampFormulari, MsgBoxStyle.Information, My.Resources.Missatges.ControlBase_Informacio)
            ' posCampNou indexes the Camps of the active page; that field is selected, its clicked
            ' state is reset and it is shown.
            Case eResultatMovimentCamps.GrupPosat
                Dim c As Camp
                c = m_aplicacio.ActivePagina.Camps.Item(posCampNou)
                c.Selected = True
                c.Clicked = False
                c.Show()
        End Select
        m_aplicacio.ValidarCampoActivo = validat
    End Sub

    ''' <summary>
    ''' Tab and Shift+Tab (the same 9 Or Shift value as above) are swallowed by returning True, so
    ''' the container does not move focus to its next control; every other key follows the default
    ''' handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If ((msg.Msg = WM_KEYDOWN) Or (msg.Msg = WM_SYSKEYDOWN)) And _
                        ((keyData = Keys.Tab) Or (keyData = (Keys.LButton Or Keys.Back Or Keys.Shift))) Then
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

#End Region

#Region " Procediments Privats " '==========================================================

    ''' <summary>Valida el nou valor del camp</summary>
    ''' <param name="mostrarMissatge">Indica si s'ha de mostrar el missatge d'error corresponent
    ''' si hi ha hagut algun error</param>
    ''' <returns>True si la validació ha estat correcte i no s'ha de cancel.lar el fet que es deixi de mostrar el control d'edició</returns>
    Public Function ValidarValor(ByVal mostrarMissatge As Boolean, ByRef cancel As Boolean) As Boolean Implements IEditorCamp.ValidarValor
        Dim m As String

        ' With validation switched off, for example after a cancelled BeginUpdate in
        ' TractaMovimentCamps, any value is accepted without touching the field.
        If Not m_aplicacio.ValidarCampoActivo Then Return True
        ' BeginUpdate runs only when the edited text differs from both the internal expression
        ' value and the shown value; it receives the field code and the text joined by "|". If it
        ' sets cancel, the method reports success without validating.
        If m_camp.ValorInternVCExpr <> ValorEditat AndAlso m_camp.Valor <> ValorEditat Then
            m_camp.BeginUpdate(m_camp.Codi & "|" & ValorEditat, cancel)
            If cancel Then Return True
        End If
        ' OK and saltaAvaluacioExpressions close the update with EndUpdate; OkFerCanvi returns
        ' without calling it. In all three, FerCanviCamp decides whether the editor may be left.
        Select Case m_camp.ModificaValorValidant(ValorEditat)
            Case Negocio.Camp.eValidacioValor.OK, Negocio.Camp.eValidacioValor.saltaAvaluacioExpressions
                m_camp.EndUpdate()
                Return m_aplicacio.FerCanviCamp
            Case Negocio.Camp.eValidacioValor.OkFerCanvi
                Return m_aplicacio.FerCanviCamp
            ' Each error result returns False so the caller keeps the editor open; the message is
            ' shown only when mostrarMissatge is True.
            Case Negocio.Camp.eValidacioValor.ErrorData
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorData, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorIncrementTemps
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorIncrementTemps, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorEnter
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorEnter, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorDecimal, Negocio.Camp.eValidacioValor.ErrorDecimalMassaLlargs
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorDecimal, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorCampInexistent
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorCampInexistent, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorDiccionari
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorDiccionari, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorLongitud
                If mostrarMissatge Then
                    ' With an exact length the template is formatted with LongitudMaxima, so a
                    ' limit of 8 puts 8 into the text; TCaracters and TEnter fields use the digits
                    ' wording, and all other types use the characters wording.
                    If m_camp.LongitudExacta Then
                        If m_camp.TipusCamp = Negocio.Camp.eTipusCamp.TCaracters OrElse m_camp.TipusCamp = Negocio.Camp.eTipusCamp.TEnter Then
                            m = String.Format(My.Resources.Missatges.ControlBase_ErrorLongitudExactaDigits, m_camp.LongitudMaxima)
                        Else
                            m = String.Format(My.Resources.Missatges.ControlBase_ErrorLongitudExactaCaracters, m_camp.LongitudMaxima)
                        End If
                    Else
                        m = My.Resources.Missatges.ControlBase_ErrorLongitud
                    End If
                    MsgBox(m, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                End If
                Return False
            ' The dialog lets the user accept an out-of-range value: on OK the value is stored
            ' through ModificaValor and the update is closed. When mostrarMissatge is False this
            ' case has no Return, so the function ends with its default False, as it does for any
            ' result not listed.
            Case Negocio.Camp.eValidacioValor.ErrorRangNoValid
                If mostrarMissatge Then
                    Using dlg As New frmAjudaCamp(m_camp, frmAjudaCamp.eModeDialegAjuda.RangNoValid)
                        If dlg.ShowDialog() = DialogResult.OK Then
                            'S'ha de tornar a cridar a ModificaValor del camp
                            m_camp.ModificaValor(ValorEditat)
                            m_camp.EndUpdate()
                            Return True
                        Else
                            Return False
                        End If
                    End Using
                End If
            Case Negocio.Camp.eValidacioValor.ErrorCreu
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorCreu, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorNif
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorNif, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorDNI
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorDNI, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
            Case Negocio.Camp.eValidacioValor.ErrorNoModificable
                If mostrarMissatge Then MsgBox(My.Resources.Missatges.ControlBase_ErrorNoModificable, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Missatges.ControlBase_Alerta)
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Opens at most one modeless help window, owned by this editor, and only when the field has
    ''' help text.
    ''' </summary>
    Protected Sub MostrarAjuda()
        If frmAjuda Is Nothing AndAlso Not m_camp.DescripcioAjuda = String.Empty Then
            frmAjuda = New frmAjudaCamp(m_camp, frmAjudaCamp.eModeDialegAjuda.Informatiu)
            frmAjuda.Show(Me)
        End If
    End Sub


    ''' <summary>
    ''' Clearing the field lets MostrarAjuda open the help window again later.
    ''' </summary>
    Private Sub frmAjuda_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles frmAjuda.FormClosed
        Me.frmAjuda = Nothing
    End Sub

    Private Sub toolTip_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolTip.Disposed
        Me.toolTip = Nothing
    End Sub

    ''' <summary>
    ''' Clicking the editor, hiding it or disposing it all close the help window and the tooltip
    ''' through TancarFinestres.
    ''' </summary>
    Private Sub ControlBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        TancarFinestres()
    End Sub
    Private Sub ControlBase_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        TancarFinestres()
    End Sub
    Private Sub ControlBase_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Then
            TancarFinestres()
        End If
    End Sub
    Private Sub TancarFinestres()
        If Me.frmAjuda IsNot Nothing Then Me.frmAjuda.Close()
        If Me.toolTip IsNot Nothing Then Me.toolTip.Dispose()
    End Sub

    ''' <summary>
    ''' The timer is disabled first, so each start produces at most one tooltip. The text is the
    ''' field description, with "&lt;F1&gt;" on a new line when help exists, and the tooltip is
    ''' placed over the editor's bounds inside the parent.
    ''' </summary>
    Private Sub TimerTooltip_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerTooltip.Tick
        Dim s As String
        TimerTooltip.Enabled = False
        If m_aplicacio.Propietats.MostrarTooltips AndAlso toolTip Is Nothing Then
            s = m_camp.Descripcio
            If Not m_camp.DescripcioAjuda = String.Empty Then s &= ControlChars.NewLine & "<F1>"
            toolTip = New ControlTooltip(New Rectangle(Me.Location, Me.Size), Me.Parent, s)
        End If
    End Sub

#End Region

End Class
