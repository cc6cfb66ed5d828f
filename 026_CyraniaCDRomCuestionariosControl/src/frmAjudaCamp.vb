''' <summary>
''' Modal dialog that shows one field's key, description, help text and optional minimum and maximum
''' range, all taken from a stPropiedadesEdit passed to the constructor. Captions are loaded from
''' resources first, then the field values are filled in. The mode decides the controls: in
''' Informatiu only btnSortir is shown, while in RangNoValid a warning label with an error-provider
''' message appears and two buttons close the form. The caller reads DialogResult, where Cancel
''' comes only from btnModificar.
''' </summary>
Public Class frmAjudaCamp

#Region "Declaraciones de tipo"
  ''' <summary>
  ''' Chooses which buttons and warning the constructor makes visible.
  ''' </summary>
  Public Enum eModeDialegAjuda
    Informatiu = 0
    RangNoValid = 1
  End Enum
#End Region

  Public Sub New(ByVal propiedadesEdit As stPropiedadesEdit, ByVal modeDialegAjuda As eModeDialegAjuda)
    Me.InitializeComponent()

    'Inicialització de textos:
    InicialitzaControls()

    txtCodiClau.Text = propiedadesEdit.clave
    txtDescripcio.Text = propiedadesEdit.descripcion
    ' TextBox line breaks need CRLF, so bare LF in the help text would not break lines.
    txtAjuda.Text = propiedadesEdit.descripcionAyuda.Replace(vbLf, vbCrLf)
    ' An absent bound shows an empty box rather than a default number.
    If propiedadesEdit.tieneRangoMinimo Then txtRangMinim.Text = propiedadesEdit.rangoMinimo.ToString Else txtRangMinim.Text = String.Empty
    If propiedadesEdit.tieneRangoMaximo Then txtRangMaxim.Text = propiedadesEdit.rangoMaximo.ToString Else txtRangMaxim.Text = String.Empty

    'Pinta o no los distintos botones según sea para poder modificar el rango o no.
    btnSortir.Visible = modeDialegAjuda = eModeDialegAjuda.Informatiu
    ' For example, RangNoValid hides btnSortir and shows btnAcceptar, btnModificar and the warning
    ' label.
    btnAcceptar.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid
    btnModificar.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid
    lblRangNoValid.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid
    If modeDialegAjuda = eModeDialegAjuda.RangNoValid Then
      ErrorProviderRangNoValid.SetError(Me.lblRangNoValid, My.Resources.Missatges.AjudaCamp_ErrorRangoNoValido)
    End If
  End Sub

  Private Sub btnSortir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSortir.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
  Private Sub btnAcceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptar.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
  Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
    ' This is the only path that returns Cancel, so the caller can tell it apart from the two OK
    ' buttons.
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub
  Private Sub InicialitzaControls()
    'Textos
    Label1.Text = My.Resources.Textos.frmAjudaCamp_Label1_Text
    Label2.Text = My.Resources.Textos.frmAjudaCamp_Label2_Text
    Label3.Text = My.Resources.Textos.frmAjudaCamp_Label3_Text
    Label4.Text = My.Resources.Textos.frmAjudaCamp_Label4_Text
    Label5.Text = My.Resources.Textos.frmAjudaCamp_Label5_Text
    lblRangNoValid.Text = My.Resources.Textos.frmAjudaCamp_lblRangNoValid_Text
    GroupBox1.Text = My.Resources.Textos.frmAjudaCamp_GroupBox1_Text
    btnAcceptar.Text = My.Resources.Textos.frmAjudaCamp_btnAcceptar_Text
    btnModificar.Text = My.Resources.Textos.frmAjudaCamp_btnModificar_Text
    btnSortir.Text = My.Resources.Textos.frmAjudaCamp_btnSortir_Text
  End Sub
End Class
