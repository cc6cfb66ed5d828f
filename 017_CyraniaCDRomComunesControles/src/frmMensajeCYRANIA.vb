#Region " Opciones "
Option Explicit On
Option Strict On
#End Region

#Region " Imports "
#End Region

Public Class frmMensajeCYRANIA

#Region " Declaraciones "
    ''' <summary>
    ''' Tipos de mensaje
    ''' </summary>
    Public Enum eTipoMensaje As Integer
        MensajeSiNo
        MensajeAceptar

        ' Otros nombres con que lo llaman: la pregunta lleva Sí/No, los avisos Aceptar.
        Pregunta = MensajeSiNo
        Informativo = MensajeAceptar
        Informacion = MensajeAceptar
        exclamación = MensajeAceptar
    End Enum
#End Region

#Region " Métodos Generadores de la Clase "
#End Region

#Region " Propiedades "
#End Region

#Region " Métodos Públicos / Friend "
    ''' <summary>
    ''' Método que centraliza la visualización de mensajes en el GARRATRA.
    ''' </summary>
    ''' <param name="tipo">Tipo del mensaje: Sí/No ó Mensaje de confirmación (Aceptar)</param>
    ''' <param name="texto">Texto del mensaje</param>
    ''' <param name="titulo">Título del mensaje</param>
    ''' <returns>Resultado de la petición de confirmación hecho por el usuario: Yes, No u OK</returns>
    Public Shared Function Mostrar(ByVal tipo As eTipoMensaje, ByVal texto As String, ByVal titulo As String) As Windows.Forms.DialogResult
        Dim frmMensaje As New frmMensajeCYRANIA
        ' The designer captions are overwritten here so the buttons always show the localized
        ' resource text.
        frmMensaje.btnAceptar.Text = My.Resources.Missatges.frmMensajeCyrania_btnAceptar
        frmMensaje.btnSi.Text = My.Resources.Missatges.frmMensajeCYRANIA_btnSi
        frmMensaje.btnNo.Text = My.Resources.Missatges.frmMensajeCYRANIA_btnNo
        frmMensaje.lblMensaje.Text = texto
        frmMensaje.Text = titulo

        ' Any value other than these two members leaves all three buttons visible, as laid out in
        ' the designer.
        Select Case tipo
            Case eTipoMensaje.MensajeSiNo
                frmMensaje.btnAceptar.Visible = False
                frmMensaje.btnSi.Visible = True
                frmMensaje.btnNo.Visible = True
            Case eTipoMensaje.MensajeAceptar
                frmMensaje.btnAceptar.Visible = True
                frmMensaje.btnSi.Visible = False
                frmMensaje.btnNo.Visible = False
        End Select

        ' The result is whatever the click handlers set; closing the dialog from the title bar
        ' returns Cancel instead.
        Try
            Return frmMensaje.ShowDialog()
        Finally
            frmMensaje.Dispose()
        End Try
    End Function
#End Region

#Region " Métodos Privados / Protected "
#End Region

#Region " Métodos Protegidos "
#End Region

#Region " Métodos de Impresión "
#End Region

#Region " Manejo de Eventos "
    Private Sub btnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSi.Click
        ' DialogResult is set before Close so ShowDialog returns Yes rather than Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

End Class
