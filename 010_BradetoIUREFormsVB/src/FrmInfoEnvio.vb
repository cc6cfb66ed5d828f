' Shows the details of an earlier submission held in an InfEnvio: date, reference, mode,
' correction data, the API message and three file paths. It also lets the user open two of those
' PDFs with the system's default program. The constructor fills every control once. The PDF
' buttons later read their paths back from the text boxes, so whatever those boxes hold is what
' gets opened. Finalizar closes the form with OK and Cancelar closes it with Abort, while
' Anterior, Siguiente and Ayuda are empty overridable hooks.
Imports Bradeto.IURE.Utiles

Public Class FrmInfoEnvio
    ''' <summary>
    ''' Kept so the error caption in btnPDFInstanciaHuella_Click matches the mode chosen in the
    ''' constructor.
    ''' </summary>
    Private bTelematicaCompleta As Boolean

    Public Sub New(IE As InfEnvio)
        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Información último envío
        txtFechaEnvio.Text = IE.FechaEnvio.ToString("dd/MM/yyyy")
        txtReferencia.Text = IE.Referencia
        bTelematicaCompleta = IE.Telematicacompleta
        If bTelematicaCompleta Then
            lblTelematica.Text = "Telemática Completa"
            btnPDFInstanciaHuella.Text = "Abrir PDF del CAF"
        Else
            lblTelematica.Text = "Telemática Mixta"
        End If
        If IE.Subsanacion Then
            ' Appended after the mode label, so a complete-mode correction reads "Telemática
            ' Completa - Subsanación".
            lblTelematica.Text += " - Subsanación"
            txtSubsanacion.Text = "Datos Subsanación:" + vbCrLf +
            "Ejercicio entrada: " + CStr(IE.EjerEntradaSubsanacion) + " - Número entrada: " + IE.NumEntradaSubsanacion
        Else
            ' Hidden instead of left blank when the submission is not a correction.
            txtSubsanacion.Visible = False
        End If
        ' Bare LF line breaks become CRLF so the multiline text box shows them as separate lines.
        txtMensaje.Text = IE.MensajeAPIRenterix.Replace(vbLf, vbCrLf)
        txtPathZip.Text = IE.PathZip
        txtPathInstanciaHuella.Text = IE.PathPdfHuella
        txtPathAcuse.Text = IE.PathPdfAcuse

    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs)
        Cancelar()
    End Sub

    Protected Overridable Sub Cancelar()
        ' Abort lets the caller tell a cancel apart from the OK that Finalizar returns.
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub btnSiguiente_Click(sender As System.Object, e As System.EventArgs)
        Siguiente()
    End Sub

    Private Sub btnAnterior_Click(sender As System.Object, e As System.EventArgs)
        Anterior()
    End Sub


    Private Sub btnFinalizar_Click(sender As System.Object, e As System.EventArgs) Handles btnFinalizar.Click
        Finalizar()
    End Sub

    Private Sub btnAyuda_Click(sender As System.Object, e As System.EventArgs)
        Ayuda()
    End Sub


    ''' <summary>
    ''' Empty here so that derived forms can supply the navigation.
    ''' </summary>
    Protected Overridable Sub Anterior()

    End Sub

    Protected Overridable Sub Siguiente()

    End Sub

    Protected Overridable Sub Finalizar()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Protected Overridable Sub Ayuda()

    End Sub

    Private Sub btnPDFInstanciaHuella_Click(sender As Object, e As EventArgs) Handles btnPDFInstanciaHuella.Click
        Try
            ' The existence check turns a missing file into a warning, and the Catch still reports
            ' failures from Process.Start itself.
            If IO.File.Exists(txtPathInstanciaHuella.Text) Then
                Process.Start(txtPathInstanciaHuella.Text)
            Else
                MsgBox("No encontrado el fichero PDF en la ruta indicada.", MsgBoxStyle.Exclamation, "Atención")
            End If
        Catch ex As Exception
            ' The caption follows the same complete-or-mixed choice as the button text.
            If bTelematicaCompleta = True Then
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF del CAF")
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF Instancia-Huella")
            End If
        End Try

    End Sub

    Private Sub btnPDFAcuse_Click(sender As Object, e As EventArgs) Handles btnPDFAcuse.Click
        Try
            ' Same pattern as the other PDF button, using the receipt path.
            If IO.File.Exists(txtPathAcuse.Text) Then
                Process.Start(txtPathAcuse.Text)
            Else
                MsgBox("No encontrado el fichero PDF en la ruta indicada.", MsgBoxStyle.Exclamation, "Atención")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF de Acuse")
        End Try
    End Sub

End Class
