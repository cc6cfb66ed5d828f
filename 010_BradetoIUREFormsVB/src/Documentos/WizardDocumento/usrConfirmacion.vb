' Final wizard page that summarises the attachment before finishing. It reads the chosen type from
' the type page, plus either the edited-text flag or the selected path, and shows Previous and
' Finish while hiding Next.
Namespace Documentos.WizardDocumento
Public Class usrConfirmacion
    Sub New()
        ' Llamada necesaria al diseñador.
        InitializeComponent()
    End Sub
    Public Sub Mostrar(ByVal frm As frmWizardDocumento)
        Me.BringToFront()
        'Mostrar los botones
        frm.btnAnterior.Visible = True
        frm.btnSiguiente.Visible = False
        frm.btnFinalizar.Visible = True
        'Información del proceso
        frm.lblTitulo.Text = "Confirmación"

        Me.lblInformacion.Text = "Se adjuntará el siguiente fichero:" + System.Environment.NewLine + System.Environment.NewLine
        Me.lblInformacion.Text += "Tipo de fichero: " + frm.UsrSeleccionTipoFichero1.TipoExtensionSeleccionada + System.Environment.NewLine
        ' Edited text takes priority, so any path still left on the file page is not listed.
        If frm.UsrAdjuntarOEditarTexto1.Editar Then
            Me.lblInformacion.Text += "Texto editado"
        Else
            Me.lblInformacion.Text += "Fichero: " + frm.UsrSeleccionFichero1.Fichero
        End If

    End Sub
End Class
End Namespace
