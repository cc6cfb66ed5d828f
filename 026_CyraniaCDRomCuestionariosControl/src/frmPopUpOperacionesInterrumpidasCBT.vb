''' <summary>
''' Modal dialog that edits the quarterly fields in pnlClaves for one questionnaire instance. The
''' caller must set IdCuest and TrimestreActivo before showing it, because Load and Accept pass both
''' to clsUtilPopup. Accept reads the values back and returns OK; Cancel returns Cancel without
''' reading them.
''' </summary>
Public Class frmPopUpOperacionesInterrumpidasCBT

	Private _idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest
	Private _trimestreActivo As Integer

	Public Property IdCuest() As Depuracion.Interfaz.IDInstCuest
		Get
			Return _idCuest
		End Get
		Set(ByVal Value As Depuracion.Interfaz.IDInstCuest)
			_idCuest = Value
		End Set
	End Property

	Public Property TrimestreActivo() As Integer
		Get
			Return _trimestreActivo
		End Get
		Set(ByVal Value As Integer)
			_trimestreActivo = Value
		End Set
	End Property

	Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

		' The values are read before DialogResult is set, so the caller has them once ShowDialog
		' returns OK.
		clsUtilPopup.RecuperarValoresCamposEditsTrimestral(_idCuest, _trimestreActivo, pnlClaves)

		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub

	Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub frmPopUpOperacionesInterrumpidasCBT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' The year shown is the publication constant plus two.
		lblEjercicio.Text = "Trimestres de " & (Cyrania.CDRom.Comunes.Utils.Constantes.cAnyo_PublicacionCD + 2).ToString()

		'Limpiar campos pantalla
		clsUtilPopup.InicializarCamposEditsTrimestral(_idCuest, _trimestreActivo, pnlClaves)

	End Sub

End Class
