' A modal popup that shows the current and previous exercise years and, on load and on accept,
' hands the questionnaire identifier and the pnlClaves panel to clsUtilPopup; the DialogResult
' tells the caller whether the user accepted or cancelled.
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports System.Windows.Forms

Public Class frmPopUpActivos
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    Private _idCuest As IDInstCuest

    ''' <summary>
    ''' Set this before the form loads, because the Load handler passes it to
    ''' InicializarCamposEdits.
    ''' </summary>
    Public Property IdCuest() As IDInstCuest
        Get
            Return _idCuest
        End Get
        Set(ByVal value As IDInstCuest)
            _idCuest = value
        End Set
    End Property

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        ' This runs before DialogResult is set, so the caller sees OK only after the edit values
        ' have been read.
        clsUtilPopup.RecuperarValoresCamposEdits(_IdCuest, pnlClaves)

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPopUpActivos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The current exercise is the publication year plus one, and the previous exercise is the
        ' publication year itself.
        lblEjercicioActual.Text = (Constantes.cAnyo_PublicacionCD + 1).ToString()
        lblEjercicioAnterior.Text = Constantes.cAnyo_PublicacionCD.ToString()

        clsUtilPopup.InicializarCamposEdits(_IdCuest, pnlClaves)
    End Sub
End Class
