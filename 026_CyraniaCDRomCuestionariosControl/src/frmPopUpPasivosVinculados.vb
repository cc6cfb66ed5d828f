' Popup that edits the key fields of a questionnaire instance shown in pnlClaves. On load it
' labels the year columns and fills the edits from IdCuest; Accept writes the edits back into that
' instance and returns OK, while Cancel returns Cancel.
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.CDRom.Comunes.Utils.Constantes

Public Class frmPopUpPasivosVinculados
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

#Region " Tipos Públicos "

#End Region

#Region "Miembros"

    ''' <summary>
    ''' Read on Load and written on Accept, so the caller should assign it through IdCuest before
    ''' showing the form.
    ''' </summary>
    Private _idCuest As IDInstCuest

#End Region

#Region " Propiedades "

    Public Property IdCuest() As IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal Value As IDInstCuest)
            _idCuest = Value
        End Set
    End Property
#End Region

#Region "Eventos de Controles"

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        ' Copies the edited values into _idCuest so the caller can read them through IdCuest after
        ' an OK result.
        clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, pnlClaves)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        ' Skips the copy-back done in Accept.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmPopUpPasivosVinculados_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        'Lógica para cargar los desarrollos
        ' 1) Incluimos las etiquetas con los ejercicios
        lblEjercicioActual.Text = (cAnyo_PublicacionCD + 1).ToString
        ' The current year is one past the publication constant and the previous year is the
        ' constant itself, so a constant N shows N+1 and N.
        lblEjercicioAnterior.Text = (cAnyo_PublicacionCD).ToString
        clsUtilPopup.InicializarCamposEdits(_idCuest, pnlClaves)

    End Sub

#End Region

End Class
