' Shows a help dialog for one edit field: its key, description, help text, minimum and maximum
' range and maximum length, all taken from a stPropiedadesEdit. The constructor fills the boxes,
' and the eModeDialegAjuda value picks which buttons, warning label and error icon appear. Each
' button closes the form with a DialogResult, so the caller reads OK or Cancel from ShowDialog.
Imports BradeTo.D2.Depuracion.Interfaz

Namespace ControlesPopUps
Public Class frmAjudaCamp

    ''' <summary>
    ''' Informatiu only shows help. The other two modes also report which check failed and offer
    ''' accept or modify buttons.
    ''' </summary>
    Public Enum eModeDialegAjuda
        Informatiu
        RangNoValid
        LongitudNoValida
    End Enum

    Public Sub New(ByVal propiedadesEdit As stPropiedadesEdit, ByVal modeDialegAjuda As eModeDialegAjuda)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Sets the localized captions. It must run after InitializeComponent, which creates the
        ' controls it writes to.
        InicialitzaControls()

        ' Añade cualquier inicialización después de la llamada a InitializeComponent().
        txtCodiClau.Text = propiedadesEdit.clave
        txtDescripcio.Text = propiedadesEdit.descripcion
        ' A multiline TextBox only breaks lines on CRLF, so bare LF characters in the help text
        ' are widened first.
        txtAjuda.Text = propiedadesEdit.descripcionAyuda.Replace(vbLf, vbCrLf)

        ' Each limit is shown only when its flag is set. Otherwise the box is blank rather than
        ' showing whatever value the unused field holds.
        If propiedadesEdit.tieneRangoMinimo Then
            txtRangMinim.Text = propiedadesEdit.rangoMinimo.ToString
        Else
            txtRangMinim.Text = String.Empty
        End If

        If propiedadesEdit.tieneRangoMaximo Then
            txtRangMaxim.Text = propiedadesEdit.rangoMaximo.ToString
        Else
            txtRangMaxim.Text = String.Empty
        End If

        If propiedadesEdit.tieneLongitudMaxima Then
            txtLongMaximo.Text = propiedadesEdit.longitudMaxima.ToString
        Else
            txtLongMaximo.Text = String.Empty
        End If

        ' Informatiu shows only btnSortir. RangNoValid and LongitudNoValida hide it and show
        ' btnAcceptar and btnModificar instead.
        btnSortir.Visible = modeDialegAjuda = eModeDialegAjuda.Informatiu
        btnAcceptar.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid OrElse modeDialegAjuda = eModeDialegAjuda.LongitudNoValida
        btnModificar.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid OrElse modeDialegAjuda = eModeDialegAjuda.LongitudNoValida

        lblRangNoValid.Visible = modeDialegAjuda = eModeDialegAjuda.RangNoValid
        lblLongitudNoValida.Visible = modeDialegAjuda = eModeDialegAjuda.LongitudNoValida

        ' Adds the error icon beside the visible warning label, with the localized message as its
        ' tooltip.
        If modeDialegAjuda = eModeDialegAjuda.RangNoValid Then
            ErrorProviderRangNoValid.SetError(lblRangNoValid, My.Resources.Missatges.AjudaCamp_ErrorRangoNoValido)
        ElseIf modeDialegAjuda = eModeDialegAjuda.LongitudNoValida Then
            ErrorProviderLongitudNoValida.SetError(lblLongitudNoValida, My.Resources.Missatges.AjudaCamp_ErrorLongitudNoValida)
        End If

    End Sub

    Private Sub btnSortir_Click(sender As System.Object, e As System.EventArgs) Handles btnSortir.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Returns the same OK result as btnSortir, so the caller cannot tell these two buttons apart.
    ''' </summary>
    Private Sub btnAcceptar_Click(sender As System.Object, e As System.EventArgs) Handles btnAcceptar.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' The only button that returns Cancel. This lets the caller tell that the user chose to change
    ''' the rejected value rather than accept it.
    ''' </summary>
    Private Sub btnModificar_Click(sender As System.Object, e As System.EventArgs) Handles btnModificar.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub InicialitzaControls()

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

        lblLongitudNoValida.Text = My.Resources.Textos.frmAjudaCamp_lblLongitudNoValida_Text
        GroupBox2.Text = My.Resources.Textos.frmAjudaCamp_GroupBox2_Text
    End Sub

End Class
End Namespace
