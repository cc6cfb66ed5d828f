' A wizard step hosted on the generation form that sets the destination folder for the output.
' When shown, it fills in a default folder under the working path, creating it if needed, and sets
' the parent form's navigation buttons.
Namespace GeneracionEnvio
Public Class UsrCarpetaDestino

    ''' <summary>
    ''' Mostrar reaches the wizard buttons through this conversion, so the control must sit on a
    ''' FrmGeneracionEnvio.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return Me.ParentForm
        End Get
    End Property

    Public Sub Mostrar()

        ' Each call resets the text to the default Envio subfolder, discarding any earlier choice.
        Me.txtFicheroDestino.Text = DepositoActual.PathTrabajo() & "Envio\"

        ' The folder is created and given user permissions only when it does not exist yet.
        If Not System.IO.Directory.Exists(Me.txtFicheroDestino.Text) Then
            System.IO.Directory.CreateDirectory(Me.txtFicheroDestino.Text)
            BradeTo.D2.Utiles.Ficheros.DarPermisosUsuariosDir(Me.txtFicheroDestino.Text)
        End If

        Formulario.btnCancelar.Visible = True
        Formulario.btnCancelar.Enabled = True
        Formulario.btnAnterior.Visible = True
        Formulario.btnAnterior.Enabled = True
        Formulario.btnSiguiente.Visible = True
        Formulario.btnSiguiente.Enabled = True
        ' Finish stays hidden on this step, so the user moves on with Next.
        Formulario.btnFinalizar.Visible = False
        Formulario.btnFinalizar.Enabled = False

        Me.BringToFront()
    End Sub

    Public Function Validar() As Boolean
        ' Any destination is accepted, so this step never blocks moving on.
        Return True
    End Function

    Private Sub txtFicheroDestino_BotonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFicheroDestino.BotonClick

        Using dialogo As New System.Windows.Forms.FolderBrowserDialog
        ' The browser always opens at the default folder, not at the path currently in the text
        ' box.
        dialogo.SelectedPath = DepositoActual.PathTrabajo() & "Envio\"

        ' The text is only replaced when the dialog is accepted.
        If dialogo.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso dialogo.SelectedPath <> "" Then
            Me.txtFicheroDestino.Text = dialogo.SelectedPath
        End If
        End Using

    End Sub

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub


End Class
End Namespace
