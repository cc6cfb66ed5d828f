' Dialog that asks for a CIF and a code and closes with Yes only when both pass validation, or
' with Cancel when the user cancels. The Next button drives validation, which reports the first
' problem found and moves the focus to the field that caused it.
Imports Cyrania.CDRom.Comunes
Imports Cyrania.CDRom.Comunes.Controles

Public Class frmCIFCodigo

#Region " Eventos "

    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        ' On failure the form stays open and keeps its current DialogResult, so the user can
        ' correct the entry and press Next again.
        If VerificarCifCodigo() Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Checks run in order: CIF empty, CIF invalid, code empty, code invalid. Only the first
    ''' failure is shown, so the code is never checked while the CIF is wrong.
    ''' </summary>
    Private Function VerificarCifCodigo() As Boolean
        If txtCIF.Text = String.Empty Then
            frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.exclamación, "Debe introducir un CIF", "Error")
            txtCIF.Focus()
            Return False
        ElseIf Not Utils.Cif.ComprobarCIF(txtCIF.Text) Then
            frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.exclamación, "El CIF introducido no es válido", "Error")
            txtCIF.Focus()
            Return False
        ElseIf txtCodigo.Text = String.Empty Then
            frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.exclamación, "Debe introducir un código", "Error")
            txtCodigo.Focus()
            Return False
        ElseIf Not Utils.CodigoEmpresa.VerificaCodigoCBA(txtCodigo.Text) Then
            frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.exclamación, "El código introducido no es válido", "Error")
            txtCodigo.Focus()
            Return False
        Else
            Return True
        End If
    End Function

#End Region

End Class
