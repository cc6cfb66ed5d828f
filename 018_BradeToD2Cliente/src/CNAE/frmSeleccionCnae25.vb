' Dialog for picking one code from a combo box filled at load time for the current exercise and
' the active flag from Constantes. Confirming copies the chosen item's code and text into Codigo
' and Descripcion and closes with OK. Cancelling closes with Cancel and leaves both properties as
' they were, so callers should read them only after an OK result.
Imports BradeTo.D2.Utiles

Namespace CNAE
Public Class frmSeleccionCnae25

#Region "Propiedades"

    Public Property Codigo() As String
    Public Property Descripcion() As String

#End Region

#Region "Variables Privadas - Coleccion"

    Private _EjercicioAplicacion As Integer
    Private _Activo As String

#End Region

#Region "Eventos del formulario"

    ''' <summary>
    ''' Both fields must be set before CargarCodigos, because it passes them to the combo-filling
    ''' call.
    ''' </summary>
    Private Sub frmSeleccionID_EADLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _EjercicioAplicacion = Constantes.EjercicioAplicacion
        _Activo = BradeTo.D2.Utiles.Constantes.CnaeActivo

        Didactico.Captions(Me.Controls)
        Didactico.Tooltips(Me.Controls, toolTips)
        CargarCodigos()
    End Sub

    Private Sub cbCodigo25_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCodigo25.SelectedIndexChanged
        ' The select button stays disabled while nothing is chosen, so bSeleccionar_Click can cast
        ' SelectedItem to ComboBoxItem without a null check.
        bSeleccionar.Enabled = (cbCodigo25.SelectedItem IsNot Nothing)
    End Sub

    Private Sub bSeleccionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSeleccionar.Click
        Codigo = CType(cbCodigo25.SelectedItem, ComboBoxItem).Codigo
        Descripcion = CType(cbCodigo25.SelectedItem, ComboBoxItem).Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub bCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

#End Region

#Region "Métodos privados"

    Private Sub CargarCodigos()
        Didactico.CnaesAComboBox(cbCodigo25, _EjercicioAplicacion, _Activo)
    End Sub

#End Region

End Class
End Namespace
