''' <summary>
''' Popup whose link label is filled with a fixed address when the form loads. Clicking the label
''' marks it visited and opens that address with the system's default handler through Process.Start.
''' The close button closes the form.
''' </summary>
Public Class frmPopUpSituacionRespectoISPXP

#Region "Eventos"

    Private Sub frmPopUpSituacionRespectoISPXP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblUrl.Text = "https://portal.example/informacion-y-ayuda/documentacion-descargas/registro-mercantil"
    End Sub

    Private Sub lblUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblUrl.LinkClicked
        Me.lblUrl.LinkVisited = True
        System.Diagnostics.Process.Start(Me.lblUrl.Text)
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

#End Region

End Class
