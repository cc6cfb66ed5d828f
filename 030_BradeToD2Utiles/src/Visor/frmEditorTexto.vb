Imports System.IO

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
    ''' Abre el fichero de texto (UTF-8, como lo escribe File.CreateText en el asistente de documentos) y,
    ''' si se acepta, lo guarda igual.
    ''' </summary>
    Public Shared Sub EditarFichero(ByVal fichero As String)
        Using frm As New frmEditorTexto
            frm.Text = "Editor - " & Path.GetFileName(fichero)
            frm.txtEditor.Text = File.ReadAllText(fichero)
            If frm.ShowDialog() = DialogResult.OK Then
                File.WriteAllText(fichero, frm.txtEditor.Text)
            End If
        End Using
    End Sub

End Class
End Namespace
