' Scans each file in a folder ending in ".xml" for a non-empty DESC text under
' /RAIZ/COLUMNAS/<id>, and offers the distinct texts as links in a modal dialog. Clicking a link
' stores its text and closes the form. Cancelling or closing otherwise leaves the field as
' Nothing. The shared function reads the field after the dialog returns, then disposes the form.
Imports System.Windows.Forms

Namespace Ayuda
Public Class FrmSeleccionAyuda

    Dim AyudaSeleccionada As String

    Shared Function ObtenerAyuda(dir As String, id As String) As String
        Dim lst As New Dictionary(Of String, String)
        For Each f As String In IO.Directory.GetFiles(dir)
            ' The comparison is case-sensitive, so ".XML" files are skipped.
            If f.EndsWith(".xml") Then
                Dim xml = New Xml.XmlDocument
                ' With no resolver, external DTDs and entities are not fetched while loading.
                xml.XmlResolver = Nothing
                xml.Load(f)
                Dim nodo = xml.SelectSingleNode("/RAIZ/COLUMNAS/" & id)
                If nodo IsNot Nothing Then
                    Dim desc = nodo.SelectSingleNode("DESC")
                    ' The same description found in several files is listed only once.
                    If desc IsNot Nothing AndAlso desc.InnerText <> "" AndAlso Not (lst.ContainsKey(desc.InnerText)) Then
                        lst.Add(desc.InnerText, desc.InnerText)
                    End If
                End If
            End If
        Next
        Dim frm As New FrmSeleccionAyuda
        For Each s As String In lst.Values


            Dim lb As New LinkLabel

            lb.Dock = DockStyle.Top
            lb.Height = 50
            lb.BorderStyle = BorderStyle.FixedSingle


            lb.Text = s

            AddHandler lb.Click, AddressOf frm.ClickLb

            frm.pnlContenido.Controls.Add(lb)

            ' Docked Top and brought to front, each new link sits below the earlier ones.
            lb.BringToFront()
        Next

        frm.ShowDialog()
        ' Read before Dispose.
        Dim resultado As String = frm.AyudaSeleccionada
        frm.Dispose()
        Return resultado
    End Function

    Public Sub ClickLb(sender As Object, e As EventArgs)
        Dim lb As LinkLabel = CType(sender, LinkLabel)
        AyudaSeleccionada = lb.Text
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
End Namespace
