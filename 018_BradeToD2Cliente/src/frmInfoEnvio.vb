' Shows a read-only summary of one submission (Deposito.InfEnvio) in a dialog. The constructor
' copies the submission's date, reference, mode, correction data, message and file paths into the
' form's controls, and the two PDF buttons open the file whose path is shown. The fully-telematic
' flag is kept in a field so the first PDF button's caption and error title match it. Finalizar
' closes with OK and Cancelar with Abort, while Anterior, Siguiente and Ayuda are empty
' overridable hooks.
Imports Galvelor.GARRATRA.Utiles
Imports System.IO
Imports System.Diagnostics
Imports BradeTo.D2.Utiles
Public Class frmInfoEnvio
    ''' <summary>
    ''' Set once in the constructor from IE.Telematicacompleta and read again only when opening the
    ''' first PDF fails, to pick the error caption.
    ''' </summary>
    Private bTelematicaCompleta As Boolean

    ''' <summary>
    ''' IE and its MensajeAPIRenterix must not be Nothing, since the Replace call below needs a
    ''' string.
    ''' </summary>
    Public Sub New(ByVal IE As Deposito.InfEnvio)

        InitializeComponent()

        'cargar valores.
        Me.txtFechaEnvio.Text = IE.FechaEnvio.ToString("dd/MM/yyyy")
        Me.txtReferencia.Text = IE.Referencia
        bTelematicaCompleta = IE.Telematicacompleta
        If (bTelematicaCompleta) Then
            Me.lblTelematica.Text = "Telemática Completa"
            'Cambiar botón Abrir PDF Instancia-Huella por Abrir PDF del CAC
            Me.btnPDFInstanciaHuella.Text = "Abrir PDF del CAC"
        Else
            Me.lblTelematica.Text = "Telemática Mixta"
        End If
        ' For a correction, the mode label gets a suffix and the entry year and number are shown;
        ' otherwise the correction box is hidden.
        If IE.Subsanacion Then
            Me.lblTelematica.Text &= " - Subsanación"
            Me.txtSubsanacion.Text = "Datos Subsanación:" & vbNewLine &
                                     "Ejercicio entrada: " & IE.EjerEntradaSubsanacion & " - Número entrada: " & IE.NumEntradaSubsanacion
        Else
            Me.txtSubsanacion.Visible = False
        End If
        ' Bare line feeds become CR+LF so the TextBox breaks lines, e.g. "a" & LF & "b" shows as
        ' two lines.
        Me.txtMensaje.Text = IE.MensajeAPIRenterix.Replace(Chr(10), (Chr(13) & Chr(10)))
        Me.txtPathZip.Text = IE.PathZip
        Me.txtPathInstanciaHuella.Text = IE.PathPdfHuella
        Me.txtPathAcuse.Text = IE.PathPdfAcuse

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cancelar()
    End Sub

    Protected Overridable Sub Cancelar()
        ' Abort rather than OK lets the caller tell this close apart from Finalizar through
        ' DialogResult.
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub btnSiguiente_Click(sender As Object, e As EventArgs)
        Siguiente()
    End Sub
    Private Sub btnAnterior_Click(sender As Object, e As EventArgs)
        Anterior()
    End Sub

    Private Sub btnFinalizar_Click(sender As Object, e As EventArgs) Handles btnFinalizar.Click
        Finalizar()
    End Sub

    Private Sub btnAyuda_Click(sender As Object, e As EventArgs)
        Ayuda()
    End Sub
    ''' <summary>
    ''' Empty here, so these buttons do nothing unless a derived form overrides them.
    ''' </summary>
    Protected Overridable Sub Anterior()
    End Sub
    Protected Overridable Sub Siguiente()
    End Sub

    Protected Overridable Sub Finalizar()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Protected Overridable Sub Ayuda()
    End Sub

    Private Sub btnPDFInstanciaHuella_Click(sender As Object, e As EventArgs) Handles btnPDFInstanciaHuella.Click
        ' Abrir directamente el PDF con el programa que tenga el usuario por defecto
        Try
            ' The path is read back from the text box; a missing file gives a warning, and any
            ' exception from opening it is shown with a caption chosen by bTelematicaCompleta.
            If File.Exists(Me.txtPathInstanciaHuella.Text) Then
                clsAbrirDocumento.Abrir(Me.txtPathInstanciaHuella.Text)
            Else
                MsgBox("No encontrado el fichero PDF en la ruta indicada.", MsgBoxStyle.Exclamation, "Atención")
            End If
        Catch ex As Exception
            If bTelematicaCompleta Then
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF del CAC")
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF Instancia-Huella")
            End If

        End Try
    End Sub

    Private Sub btnPDFAcuse_Click(sender As Object, e As EventArgs) Handles btnPDFAcuse.Click
        ' Abrir directamente el PDF con el programa que tenga el usuario por defecto
        Try
            ' Same check-then-open pattern as the first PDF button, but with a fixed error
            ' caption.
            If File.Exists(Me.txtPathAcuse.Text) Then
                clsAbrirDocumento.Abrir(Me.txtPathAcuse.Text)
            Else
                MsgBox("No encontrado el fichero PDF en la ruta indicada.", MsgBoxStyle.Exclamation, "Atención")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF de Acuse")
        End Try
    End Sub
End Class
