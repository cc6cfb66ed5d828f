' Shows the wizard's final confirmation step. It hides Next, shows Previous and Finish, and builds
' a summary from the file-type and file-selection controls on the parent form. For the ESEF
' destination it also shows the file's SHA-256 fingerprint in Base64.
Imports System.Web
Imports BradeTo.D2.Utiles

Namespace Documentos.WizardDocumento
Public Class usrConfirmacion

    Public Sub Mostrar(ByVal frm As frmWizardDocumento)

        Me.BringToFront()

        frm.btnAnterior.Visible = True
        frm.btnSiguiente.Visible = False
        frm.btnFinalizar.Visible = True
        frm.lblTitulo.Text = "Confirmación"

        lblInformacion.Text = "Se adjuntará el siguiente fichero:" & Environment.NewLine & Environment.NewLine
        lblInformacion.Text += "Tipo de fichero: " & frm.UsrSeleccionTipoFichero1.TipoExtensionSeleccionada & Environment.NewLine

        ' Only one of the two lines is added: edited text replaces the file path in the summary.
        If frm.UsrAdjuntarOEditarTexto1.Editar Then
            lblInformacion.Text += "Texto editado"
        Else
            lblInformacion.Text += "Fichero: " & frm.UsrSeleccionFichero1.Fichero
        End If

        ' A non-ESEF destination hides the fingerprint box, so it does not remain visible from an
        ' earlier pass.
        If frm.NombreDestino = "ESEF" Then
            txtHuellaESEF.Visible = True
            txtHuellaESEF.Text = "La huella digital (SHA256) del documento ESEF es:" & Environment.NewLine
            txtHuellaESEF.Text += CalculoSHA256.ObtnerSHA256Base64(frm.UsrSeleccionFichero1.Fichero)
        Else
            txtHuellaESEF.Visible = False
        End If


    End Sub
End Class
End Namespace
