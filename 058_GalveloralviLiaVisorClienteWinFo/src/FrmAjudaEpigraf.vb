' Shows a navigation tree node's name and help text in a localized dialog that its accept button
' closes.
Imports Galvelor.alviLia.Visor.Negocio
Public Class frmAjudaEpigraf
    Private _nodeArbreNavegacio As NodeArbreNavegacio

    Public Sub New(ByVal n As NodeArbreNavegacio)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        _nodeArbreNavegacio = n

        ' Must run after InitializeComponent and the node assignment, since it fills the controls
        ' from the stored node.
        InicialitzaControls()
    End Sub

    Private Sub InicialitzaControls()
        Me.Text = My.Resources.Strings.FrmAjudaEpigraf_Text
        txtNom.Text = _nodeArbreNavegacio.Text
        txtAjuda.Text = _nodeArbreNavegacio.Ajuda
        btnAcceptar.Text = My.Resources.Strings.FrmAjudaEpigraf_btnAcceptar_Text
    End Sub

    Private Sub btnAcceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptar.Click
        Me.Close()
    End Sub
End Class
