' Modal dialog for editing the key fields in pnlClaves for a questionnaire instance: on load it
' fills the panel's edit controls from IdCuest, Accept copies the edited values back into that
' same instance and closes with OK, and Cancel closes without copying anything.
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class frmPopUpTrabajosOtrasEmpresas

    Private _idCuest As IDInstCuest
    Public Property IdCuest() As IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal Value As IDInstCuest)
            _idCuest = Value
        End Set
    End Property

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, Me.pnlClaves)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPopUpTrabajosOtrasEmpresas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The current year is the publication year constant plus one, so the label pair always
        ' shows two consecutive years.
        Me.lblEjercicioActual.Text = (Constantes.cAnyo_PublicacionCD + 1).ToString
        Me.lblEjercicioAnterior.Text = Constantes.cAnyo_PublicacionCD.ToString

        clsUtilPopup.InicializarCamposEdits(_idCuest, Me.pnlClaves)

    End Sub

End Class
