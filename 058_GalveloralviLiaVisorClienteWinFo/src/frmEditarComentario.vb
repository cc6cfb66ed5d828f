''' <summary>
''' Modal dialog for editing the comment of a key. The caller sets CodigoClave, which is shown in a
''' label, and Comentario, then shows the dialog and reads Comentario back when DialogResult is OK.
''' Cancel asks for confirmation only if the text was edited after Comentario was last set.
''' </summary>
Public Class frmEditarComentario

    Public WriteOnly Property CodigoClave() As String
        Set(ByVal value As String)
            Me.lblClave.Text = value
        End Set
    End Property

    Public Property Comentario() As String
        Get
            Return Me.txtComentario.Text
        End Get
        Set(ByVal value As String)
            Me.txtComentario.Text = value
            ' Leaves the caret at the start with nothing selected.
            Me.txtComentario.Select(0, 0)
            ' Marks the loaded text as unedited, so Cancel does not ask for confirmation when the
            ' user changed nothing.
            Me.txtComentario.Modified = False
        End Set
    End Property

    Private Sub btnBorrarTexto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarTexto.Click
        ' Only empties the box; the caller gets the empty text only if Accept is pressed
        ' afterwards.
        Me.txtComentario.Text = String.Empty
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Answering No keeps the dialog open. Answering Yes, or having no edits, closes it with
        ' Cancel.
        If Me.txtComentario.Modified AndAlso MessageBox.Show(Me, My.Resources.Missatges.Calculadora_SortirEdicioComentari, My.Resources.Missatges.Calculadora_Titol, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmEditarComentario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.Strings.frmEditarComentario_Text

        Me.btnBorrarTexto.Text = My.Resources.Strings.frmEditarComentario_btnBorrarTexto_Text
        Me.btnAceptar.Text = My.Resources.Strings.frmEditarComentario_btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Strings.frmEditarComentario_btnCancelar_Text
    End Sub
End Class
