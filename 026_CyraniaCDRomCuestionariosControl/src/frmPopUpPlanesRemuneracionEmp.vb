' Modal popup that edits the key fields of a questionnaire instance. On load it shows the
' publication year and the year after it, then fills the edits in pnlClaves from IdCuest. Accept
' copies the edits back into that same instance and closes with OK; Cancel closes without reading
' them.
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Cyrania.CDRom.Metadatos.Interfaz

Public Class frmPopUpPlanesRemuneracionEmp

#Region " Campos "
    Private _idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest
#End Region

#Region " Propiedades "
    Public Property IdCuest() As IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal value As IDInstCuest)
            _idCuest = value
        End Set
    End Property
#End Region

#Region " Manejadores de Eventos de Controles "

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Values are written back before the dialog result is set, so a caller that sees OK finds
        ' IdCuest already updated.
        clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, Me.pnlClaves)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Nothing is read back here, so IdCuest keeps its values from load.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Manejadores de Eventos de Formularios "
    Private Sub frmPopUpPlanesRemuneracionEmp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '-Obtenemos los años de proceso
        Me.lblEjercicioActual.Text = (Cyrania.CDRom.Comunes.Utils.Constantes.cAnyo_PublicacionCD + 1).ToString
        Me.lblEjercicioAnterior.Text = Cyrania.CDRom.Comunes.Utils.Constantes.cAnyo_PublicacionCD.ToString

        clsUtilPopup.InicializarCamposEdits(_idCuest, Me.pnlClaves)
    End Sub

#End Region

End Class
