' Modal dialog that fills the edit fields in pnlClaves from IdCuest on load and, on Accept, copies
' the edited values back into it.
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles.Formulario

Public Class frmPopUpReservaRevalorizacion
    Inherits Formulario


#Region "Propiedades Públicas"

    Private _idCuest As IDInstCuest
    ''' <summary>
    ''' Set this before the form is shown, because Load hands it to InicializarCamposEdits.
    ''' </summary>
    Public Property IdCuest() As IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal value As IDInstCuest)
            _idCuest = value
        End Set
    End Property

#End Region

#Region "Manejadores Formulario"

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Edits are copied back only on Accept, so after Cancel IdCuest keeps what it held at
        ' load.
        clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, pnlClaves)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPopUpReservaRevalorizacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The label shows the constant year, not a value taken from IdCuest.
        lblEjercicioAnterior.Text = Constantes.cAnyo_PublicacionCD.ToString
        clsUtilPopup.InicializarCamposEdits(_idCuest, pnlClaves)
    End Sub


#End Region

End Class
