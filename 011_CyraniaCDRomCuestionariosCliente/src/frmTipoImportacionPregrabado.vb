''' <summary>
''' Modal dialog that asks whether prerecorded data should be loaded by overwriting or just loaded.
''' Control texts come from localized resources, and the caller reads Sobreescribir once ShowDialog
''' returns.
''' </summary>
Public Class frmTipoImportacionPregrabado

    ''' <summary>
    ''' Reflects the radio button even after Cancel, so callers should check the dialog result
    ''' first.
    ''' </summary>
    Public ReadOnly Property Sobreescribir() As Boolean
        Get
            Return rbCargarSobrescribir.Checked
        End Get
    End Property

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Must follow InitializeComponent, which creates the controls whose texts it sets.
        Inicializar()
    End Sub

    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmTipoImportacionPregrabado_Text
        Me.btnAceptar.Text = My.Resources.Textos.btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
        Me.rbCargarSobrescribir.Text = My.Resources.Textos.frmTipoImportacionPregrabado_rbCargarSobreescribiendo_Text
        Me.rbCargar.Text = My.Resources.Textos.frmTipoImportacionPregrabado_rbCargar_Text
        Me.lblInformacion.Text = My.Resources.Textos.frmTipoImportacionPregrabado_lblInformacion_Text

        ' Preselecting overwrite makes Sobreescribir return True unless the user picks the other
        ' option.
        rbCargarSobrescribir.Checked = True
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' ShowDialog returns this value to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
