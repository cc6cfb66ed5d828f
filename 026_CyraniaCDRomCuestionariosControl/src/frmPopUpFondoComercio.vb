' Popup dialog that fills the edit controls in pnlClaves from a questionnaire instance when it
' loads, and copies their values back when accepted. Callers set IdCuest before showing it. Accept
' closes with OK, and Cancel closes without copying anything back.
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class frmPopUpFondoComercio : Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

#Region "Propiedades"
    ''' <summary>
    ''' Assign this before the form loads, because both Load and Accept pass it to clsUtilPopup.
    ''' </summary>
    Private _idCuest As IDInstCuest
    Public Property IdCuest() As IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal Value As IDInstCuest)
            _idCuest = Value
        End Set
    End Property
#End Region

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Values are copied back only on accept, so cancelling leaves the instance untouched.
        clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, Me.pnlClaves)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPopUpFondoComercio_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The label shows the publication year constant.
        Me.lblEjercicioAnterior.Text = Comunes.Utils.Constantes.cAnyo_PublicacionCD.ToString
        'Cargamos la información que ya exista en los controles
        clsUtilPopup.InicializarCamposEdits(_idCuest, Me.pnlClaves)
    End Sub

End Class
