' Modal popup that loads the key edits in pnlClaves from the questionnaire instance when it opens
' and copies their values back into it only when the user accepts, reporting the choice through
' DialogResult.
Imports Cyrania.CDRom.Comunes.Utils.Constantes

Public Class frmPopUpDeterioroPorEnajenaciones

    Private _idCuest As Depuracion.Interfaz.IDInstCuest


    ''' <summary>
    ''' Must be set before the form loads, because both Load and Accept pass it to clsUtilPopup.
    ''' </summary>
    Public Property IdCuest() As Depuracion.Interfaz.IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal value As Depuracion.Interfaz.IDInstCuest)
            _idCuest = value
        End Set
    End Property

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        'Recupera los datos de los edits de claves que contiene el formulario
        'y ajusta a null los decimales de los edits.
        Call clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, pnlClaves)

        ' Values are already copied back, so a caller that sees OK can read them.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Cancel skips the copy-back, leaving the instance's values as they were.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPopUpDeterioroPorEnajenaciones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The current year is shown as the publication year plus one, and the previous year as the
        ' publication year itself.
        lblEjercicioActual.Text = (cAnyo_PublicacionCD + 1).ToString
        lblEjercicioAnterior.Text = cAnyo_PublicacionCD.ToString

        Call clsUtilPopup.InicializarCamposEdits(_idCuest, pnlClaves)

    End Sub

End Class
