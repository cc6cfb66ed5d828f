Imports Galvelor.alviLia.Visor.Negocio
Public Class frmAjudaCamp

#Region "Declaracions de tipus"
  Public Enum eModeDialegAjuda
    Informatiu = 0
    RangNoValid = 1
  End Enum
#End Region

  Private _camp As Camp

  Public Sub New(ByVal c As Camp, ByVal modeDialegAjuda As eModeDialegAjuda)
    ' Llamada necesaria para el diseñador.
    Me.InitializeComponent()

    _camp = c

    'Inicialització de textos:
    InicialitzaControls()

    txtDescripcio.Text = _camp.Descripcio
    txtAjuda.Text = _camp.DescripcioAjuda
    ' The validation shown is the field's range; with no limits the box stays empty.
    If _camp.RangMinim <> String.Empty OrElse _camp.RangMaxim <> String.Empty Then
      txtValidacio.Text = _camp.RangMinim & " - " & _camp.RangMaxim
    Else
      txtValidacio.Text = String.Empty
    End If
    ' Only list fields have a default entry.
    Dim valors As String() = _camp.ObtenirValorsLlista()
    If _camp.IndexValorDefecteLlista >= 0 AndAlso _camp.IndexValorDefecteLlista < valors.Length Then
      txtValorDefecte.Text = valors(_camp.IndexValorDefecteLlista)
    Else
      txtValorDefecte.Text = String.Empty
    End If

    'Pinta o no els botons segons sigui per poder modificar el valor o no.
    btnSortir.Visible = modeDialegAjuda = eModeDialegAjuda.Informatiu
    btnAcceptar.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid
    btnModificar.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid
    lblRangNoValid.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid
    If modeDialegAjuda = eModeDialegAjuda.RangNoValid Then
      ErrorProviderRangNoValid.SetError(Me.lblRangNoValid, My.Resources.Missatges.AjudaCamp_ErrorRangNoValid)
    End If
  End Sub

  Private Sub btnSortir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSortir.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
  Private Sub btnAcceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptar.Click
    ' OK keeps the value out of range; ControlBase then stores it.
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
  Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
    ' Cancel sends the user back to the field to change the value.
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub InicialitzaControls()
    Me.Text = _camp.Codi
    Label1.Text = String.Format(My.Resources.Strings.frmAjudaCamp_Label1_Text, _camp.Codi)
    Label2.Text = My.Resources.Strings.frmAjudaCamp_Label2_Text
    Label3.Text = My.Resources.Strings.frmAjudaCamp_Label3_Text
    lblRangNoValid.Text = My.Resources.Strings.frmAjudaCamp_lblRangNoValid_Text
    GroupBox1.Text = My.Resources.Strings.frmAjudaCamp_GroupBox1_Text
    btnAcceptar.Text = My.Resources.Strings.frmAjudaCamp_btnAcceptar_Text
    btnModificar.Text = My.Resources.Strings.frmAjudaCamp_btnModificar_Text
    btnSortir.Text = My.Resources.Strings.frmAjudaCamp_btnSortir_Text
  End Sub
End Class
