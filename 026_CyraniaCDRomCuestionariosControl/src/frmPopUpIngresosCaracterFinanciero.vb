' Modal popup where the user edits the fields in pnlClaves for the questionnaire instance set
' through IdCuest, beside labels for the current and previous years. Load fills the edits from
' that instance; Accept reads them back and returns OK, while Cancel returns Cancel without
' reading them.
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios.Cache

Public Class frmPopUpIngresosCaracterFinanciero

    Private _idCuest As IDInstCuest

#Region "Metodos Públicos"

    Public Property IdCuest() As IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal value As IDInstCuest)
            _idCuest = value
        End Set
    End Property

#End Region

#Region "Eventos"

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnAceptar.Click

        ' Values are copied back before closing, so the caller finds them once ShowDialog returns
        ' OK.
        clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, pnlClaves)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCancelar.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmPopUpIngresosCaracterFinanciero_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If the constant holds N, the current label shows N+1 and the previous one shows N.
        lblEjercicioActual.Text = (Constantes.cAnyo_PublicacionCD + 1).ToString
        lblEjercicioAnterior.Text = Constantes.cAnyo_PublicacionCD.ToString

        ' IdCuest must be set before the form is shown, because the edits are filled from it here.
        clsUtilPopup.InicializarCamposEdits(_idCuest, pnlClaves)

    End Sub

#End Region

End Class
