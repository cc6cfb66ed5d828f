Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms

''' <summary>
''' Selector sencillo de certificados para donde no hay el de Windows (X509Certificate2UI no está hecho
''' en Mono): lista los certificados dados y devuelve el elegido, o una colección vacía si se cancela.
''' </summary>
Friend Class frmSeleccionCertificado
    Inherits Form

    ''' <summary>
    ''' Items are added in collection order, so a list index is also an index into the certificates
    ''' passed in.
    ''' </summary>
    Private ReadOnly lstCertificados As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}

    ''' <summary>
    ''' Private: the form is only built through SelectFromCollection.
    ''' </summary>
    Private Sub New(ByVal certificados As X509Certificate2Collection, ByVal titulo As String, ByVal mensaje As String)
        Text = titulo
        ClientSize = New Drawing.Size(560, 260)
        StartPosition = FormStartPosition.CenterScreen
        Dim lblMensaje As New Label With {.Text = mensaje, .Dock = DockStyle.Top, .Height = 32}
        Dim pnlBotones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        Dim btnCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}
        Dim btnAceptar As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK}
        pnlBotones.Controls.AddRange({btnCancelar, btnAceptar})
        For Each cert As X509Certificate2 In certificados
            ' Shows the subject name, then the issuer name (forIssuer True), then the expiry date.
            lstCertificados.Items.Add(cert.GetNameInfo(X509NameType.SimpleName, False) & " - " & cert.GetNameInfo(X509NameType.SimpleName, True) & " - " & cert.NotAfter.ToShortDateString())
        Next
        ' Preselecting the first entry lets Aceptar or Enter return it without a click.
        If lstCertificados.Items.Count > 0 Then lstCertificados.SelectedIndex = 0
        ' The Fill list goes first so it docks last and takes the space left between label and
        ' buttons.
        Controls.AddRange({lstCertificados, lblMensaje, pnlBotones})
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
    End Sub

    Public Shared Function SelectFromCollection(ByVal certificados As X509Certificate2Collection, ByVal titulo As String, ByVal mensaje As String) As X509Certificate2Collection
        Dim resultado As New X509Certificate2Collection
        Using frm As New frmSeleccionCertificado(certificados, titulo, mensaje)
            ' The index check covers an empty list accepted with OK, which yields an empty
            ' collection.
            If frm.ShowDialog() = DialogResult.OK AndAlso frm.lstCertificados.SelectedIndex >= 0 Then
                resultado.Add(certificados(frm.lstCertificados.SelectedIndex))
            End If
        End Using
        Return resultado
    End Function
End Class
