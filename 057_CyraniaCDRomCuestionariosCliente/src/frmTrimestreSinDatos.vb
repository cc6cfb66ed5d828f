' A dialog that fills its caption, labels and accept button from resource format strings using a
' quarter number set beforehand, and closes with OK or Cancel depending on the button pressed.
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Public Class frmTrimestreSinDatos
    Dim _numTrimestre As Integer = 0

#Region "Propiedades"

    ''' <summary>
    ''' Set this before the form loads, because Inicializar reads the value only once, in the Load
    ''' handler, and later changes do not refresh the texts.
    ''' </summary>
    Public WriteOnly Property NumeroTrimestre() As Integer
        Set(ByVal value As Integer)
            _numTrimestre = value
        End Set
    End Property
#End Region

#Region "Métodos privados"

    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmTrimestreSinDatos_Text
        Me.lblGenerar.Text = String.Format(My.Resources.Textos.frmTrimestreSinDatos_lblGenerar_Text, _numTrimestre)
        ' The previous quarter fills two placeholders in the resource text, so quarter 3 puts 2 in
        ' both; unset, it shows -1.
        Me.lblIntencion.Text = String.Format(My.Resources.Textos.frmTrimestreSinDatos_lblIntencion_Text, _numTrimestre - 1, _numTrimestre - 1)
        Me.btnAceptar.Text = String.Format(My.Resources.Textos.frmTrimestreSinDatos_btnAceptar_Text, _numTrimestre)

    End Sub

    Private Sub Aceptar()
        ' A ShowDialog caller reads OK from this as the choice to proceed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancelar()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

#Region "Eventos formulario"

    Private Sub frmTrimestreSinDatos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar()
    End Sub
#End Region

#Region "Eventos de los botones"

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()
        Catch ex As Exception
            ' Any exception is shown with its full text, and the dialog stays open.
            Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Try
            Cancelar()
        Catch ex As Exception
            Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

#End Region
End Class
