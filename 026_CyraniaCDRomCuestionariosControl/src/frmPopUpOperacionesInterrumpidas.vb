Imports Galvelor.GARRATRA.Controles.Botones
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Comunes.Utils


Public Class frmPopUpOperacionesInterrumpidas

    Private _idCuest As IDInstCuest

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        'Recupera los valores informados en los EditBasico y los deja almacenados en una colección
        clsUtilPopup.RecuperarValoresCamposEdits(_idCuest, Me.pnlClaves)

        ' Callers read DialogResult to know the values were collected.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel skips validation and reads nothing back from the edits.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPopUpOperacionesInterrumpidas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The current year is cAnyo_PublicacionCD + 1, so 2009 shows 2010 and 2009.
        Me.lblEjercicioActual.Text = (Constantes.cAnyo_PublicacionCD + 1).ToString
        Me.lblEjercicioAnterior.Text = Constantes.cAnyo_PublicacionCD.ToString

        'Busco el valor de la clave en la bbdd segun el id de la instancia recibido por parametro, y lo cargo en el boton::
        clsUtilPopup.InicializarCamposEdits(_idCuest, Me.pnlClaves)

    End Sub

    ''' <summary>
    ''' Set before showing; Load and OK both pass it to clsUtilPopup.
    ''' </summary>
    Public Property IdCuest() As IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal value As IDInstCuest)
            _idCuest = value
        End Set
    End Property

End Class
