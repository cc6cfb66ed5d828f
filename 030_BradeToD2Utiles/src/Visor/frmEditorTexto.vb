Imports System.IO
Imports System.Text

Namespace Global.BradeTo.D2.Visor

''' <summary>
''' Editor de los documentos de texto (TXT) del depósito. Aceptar devuelve OK con el texto en
''' txtEditor; EditarFichero lo guarda en el fichero.
''' </summary>
Public Class frmEditorTexto

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Abre el fichero de texto (Windows-1252, como los genera el D2) y, si se acepta, lo guarda.
    ''' </summary>
    Public Shared Sub EditarFichero(ByVal fichero As String)
        Dim codificacion As Encoding = Encoding.GetEncoding(1252)
        Using frm As New frmEditorTexto
            frm.Text = "Editor - " & Path.GetFileName(fichero)
            frm.txtEditor.Text = File.ReadAllText(fichero, codificacion)
            If frm.ShowDialog() = DialogResult.OK Then
                File.WriteAllText(fichero, frm.txtEditor.Text, codificacion)
            End If
        End Using
    End Sub

End Class
End Namespace
