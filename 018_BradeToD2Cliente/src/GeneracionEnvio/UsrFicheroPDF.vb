' Wizard step hosted in FrmGeneracionEnvio that collects the path of a PDF file. Mostrar puts the
' given Huella text into the instructions, sets the host's navigation buttons and brings this step
' to the front. Fichero exposes the chosen path, and Validar checks that the path is non-empty and
' ends in .pdf.
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.IO
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles


Namespace GeneracionEnvio
Public Class UsrFicheroPDF

    Public Sub New()
        InitializeComponent()
    End Sub

    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            ' Works only once the control sits on a FrmGeneracionEnvio: any other parent form
            ' makes DirectCast throw, and with no parent the result is Nothing.
            Return DirectCast(ParentForm, FrmGeneracionEnvio)
        End Get
    End Property

    Public Sub Mostrar(ByVal Huella As String)
        lbInfo1.Text = "Seleccione el fichero PDF que contiene el Certificado de Aprobación" & vbCrLf
        lbInfo1.Text &= "de Cuentas con la Huella Digital, el cual debe ser firmado por los administradores."

        lbInfo2.Text = "Recuerde que en el texto del certificado debe incluir la huella digital" & vbCrLf
        lbInfo2.Text &= Huella & " del depósito generado."


        ' At this step Cancel, Back and Next are shown and usable, while Finish is hidden and
        ' disabled.
        Formulario.btnCancelar.Visible = True
        Formulario.btnCancelar.Enabled = True
        Formulario.btnAnterior.Visible = True
        Formulario.btnAnterior.Enabled = True
        Formulario.btnSiguiente.Visible = True
        Formulario.btnSiguiente.Enabled = True
        Formulario.btnFinalizar.Visible = False
        Formulario.btnFinalizar.Enabled = False
        txtFicheroPDF.Focus()
        Me.BringToFront()
    End Sub

    Public Property Fichero() As String
        Get
            Return txtFicheroPDF.Text
        End Get
        Set(ByVal value As String)
            txtFicheroPDF.Text = value
        End Set
    End Property

    Public Function Validar() As Boolean
        If txtFicheroPDF.Text <> "" Then
            ' ToLower makes the check case-insensitive, so a path ending in .PDF passes; a name
            ' with no extension gives an empty string and is rejected.
            If Path.GetExtension(Fichero).ToLower <> ".pdf" Then
                GestorMensajes.Mensaje.MostrarExclamacion("La extensión del fichero debe ser pdf", "Atención", Me)
                Return False
            End If
        Else
            GestorMensajes.Mensaje.MostrarExclamacion("Se debe escoger el fichero del Certificado de Aprobación de Cuentas.", "Atención", Me)
            Return False
        End If
        Return True
    End Function

    Private Sub txtFicheroPDF_BotonClick(sender As Object, e As EventArgs) Handles txtFicheroPDF.BotonClick
        Using dialog As New OpenFileDialog()
        dialog.InitialDirectory = BradeTo.D2.Utiles.PathTrabajo.DameDirectorioTrabajoActual()
        dialog.Filter = "Ficheros PDF (*.pdf)|*.pdf"
        ' The dialog result is not checked; on cancel a fresh dialog's FileName stays empty, so
        ' the current text is kept.
        dialog.ShowDialog()
        If dialog.FileName <> "" Then
            txtFicheroPDF.Text = dialog.FileName
        End If
        End Using
    End Sub

End Class
End Namespace
