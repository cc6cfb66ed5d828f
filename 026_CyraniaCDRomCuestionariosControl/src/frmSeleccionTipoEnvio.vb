' Dialog for choosing how the data is sent, through a web channel or by email, returning the
' choice to its caller through DialogResult. Next, Previous and Cancel set Yes, No and Cancel,
' then close the form. FormClosing asks for confirmation only when the result is Cancel.
' BloquearEnvioWeb must be set before the form loads, because Load reads it to force the email
' option.
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio

Public Class frmSeleccionTipoEnvio


#Region " Campos "
    'campo de la clase que almacena los datos del envío.
    Private _datosEnvio As clsDatosEnvio
#End Region

#Region " Propiedades "
    Private _bloquearEnvioWeb As Boolean
    ''' <summary>
    ''' Read only in the Load handler, so changing it after the form is shown does not update the
    ''' controls.
    ''' </summary>
    Public Property BloquearEnvioWeb() As Boolean
        Get
            Return _bloquearEnvioWeb
        End Get
        Set(ByVal Value As Boolean)
            _bloquearEnvioWeb = Value
        End Set
    End Property
#End Region

#Region " Constructor "
    Public Sub New(ByVal datosEnvio As clsDatosEnvio)
        MyBase.new()
        InitializeComponent()

        _datosEnvio = datosEnvio
        Inicializar()
    End Sub
#End Region


#Region " Métodos "
    Private Sub Inicializar()
        ' Questionnaires of type "CBA" get the CBA icon, and any other type code gets CBT.
        If clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Me.Icon = My.Resources.CBA
        Else
            Me.Icon = My.Resources.CBT
        End If

        Me.Text = My.Resources.Textos.frmSeleccionTipoEnvio_Text
        Me.rbCanalWeb.Text = My.Resources.Textos.frmSeleccionTipoEnvio_rbCanalWeb_Text
        Me.rbCorreoElectronico.Text = My.Resources.Textos.frmSeleccionTipoEnvio_rbCorreoElectronico_Text
        Me.lblTipoEnvio.Text = My.Resources.Textos.frmSeleccionTipoEnvio_lblTipoEnvio_Text
        Me.lblDescripcionTipoEnvio.Text = My.Resources.Textos.frmSeleccionTipoEnvio_lblDescripcionTipoEnvio_Text
        Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
        Me.btnAnterior.Text = My.Resources.Textos.btnAnterior_Text
        Me.btnSiguiente.Text = My.Resources.Textos.btnSiguiente_Text
        ' Starts empty; Load fills it only when web sending is blocked.
        Me.lblTamanoFicheroZIP.Text = ""
    End Sub

    ''' <summary>
    ''' Returns False only when the result is Cancel and the user answers No to the confirmation.
    ''' Any other result, or any other answer, lets the form close.
    ''' </summary>
    Private Function CompruebaCerrar() As Boolean
        If Me.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            If Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarPregunta(My.Resources.Missatges.frmSeleccionTipoEnvio_CancelarProcesoEnvio, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.No Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function
#End Region

#Region "Eventos control"

    Private Sub frmSeleccionTipoEnvio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me._bloquearEnvioWeb Then
            ' Email is checked before the web option is disabled, so the disabled option is never
            ' the one left selected.
            rbCorreoElectronico.Checked = True
            rbCanalWeb.Enabled = False

            ' The resource text is used as a format string, with clsEnvio.MAX_TAM_ITW_MB placed
            ' into its first placeholder.
            lblTamanoFicheroZIP.Text = String.Format(My.Resources.Textos.frmSeleccionTipoEnvio_lblTamanoFicheroZIP_Text, clsEnvio.MAX_TAM_ITW_MB)
        Else
            Me.rbCanalWeb.Enabled = True
            Me.lblTamanoFicheroZIP.Text = ""
        End If
    End Sub

    Private Sub frmSeleccionTipoEnvio_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If CompruebaCerrar() = False Then
                ' Cancelling the close keeps the dialog open, so the caller's ShowDialog does not
                ' return yet.
                e.Cancel = True
                Return
            End If
        Catch ex As Exception
            ' The error is shown rather than rethrown; e.Cancel stays unset, so the form still
            ' closes.
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
        End Try
    End Sub

    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        ' Yes means continue to the next step. The caller tells it apart from No (previous) and
        ' Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Cancel is the only result that makes FormClosing ask for confirmation.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

#End Region

End Class
