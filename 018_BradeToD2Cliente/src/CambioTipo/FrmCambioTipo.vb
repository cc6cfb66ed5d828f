' A wizard dialog for changing a questionnaire subtype and its standardised-report flag. Callers
' set TipoAntiguo and MemoriaAntiguo to preselect the choices on the type-selection screen. After
' the dialog closes, TipoNuevo and MemoriaNuevo read the user's picks back from that same screen.
' The Next and Back buttons find the current step from the first control in pnlPantallas and call
' the Mostrar method of the neighbouring screen. Finalizar closes with OK and Cancelar closes with
' Cancel.
Namespace CambioTipo
Public Class FrmCambioTipo

    Private _TipoAntiguo As BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos
    Private _MemoriaAntiguo As Boolean

    Public Property TipoAntiguo() As BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos
        Get
            Return Me._TipoAntiguo
        End Get
        Set(ByVal value As BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos)
            Me._TipoAntiguo = value
            ' Only the control that matches value is checked. A value outside these seven cases
            ' leaves the selection as it was, though _TipoAntiguo still stores it.
            Select Case value
                Case BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Abreviado
                    UsrSeleccionTipoDeposito1.txtAbreviado.Checked = True
                Case BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Mixto
                    UsrSeleccionTipoDeposito1.txtMixto.Checked = True
                Case BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Normal
                    UsrSeleccionTipoDeposito1.txtNormal.Checked = True
                Case BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.PYMES
                    UsrSeleccionTipoDeposito1.txtPYMES.Checked = True
                Case BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado
                    UsrSeleccionTipoDeposito1.txtConsolidado.Checked = True
                Case BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF
                    UsrSeleccionTipoDeposito1.txtConsolidadoESEF.Checked = True
                Case BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Emprendedor
                    UsrSeleccionTipoDeposito1.txtEmprendedor.Checked = True
            End Select
        End Set
    End Property

    Public ReadOnly Property TipoNuevo() As BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos
        Get
            ' This is read live from the selection control, so it holds the user's pick even after
            ' Cancel. Callers should check DialogResult first.
            Return UsrSeleccionTipoDeposito1.TipoCuestionario
        End Get
    End Property

    Public Property MemoriaAntiguo() As Boolean
        Get
            Return _MemoriaAntiguo
        End Get
        Set(ByVal value As Boolean)
            _MemoriaAntiguo = value
            ' This maps the Boolean onto the checkbox's two-state CheckState.
            If value Then
                UsrSeleccionTipoDeposito1.chkMemoriaNormalizada.Checked = CheckState.Checked
            Else
                UsrSeleccionTipoDeposito1.chkMemoriaNormalizada.Checked = CheckState.Unchecked
            End If
        End Set
    End Property

    Public ReadOnly Property MemoriaNuevo() As Boolean
        Get
            Return UsrSeleccionTipoDeposito1.MemoriaNormalizada
        End Get
    End Property

    Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        ' The step is known only from pnlPantallas.Controls(0), so the current screen must be the
        ' panel's first child.
        If pnlPantallas.Controls(0) Is UsrInformacionInicial1 Then
            ' The flag is True only for Consolidado or ConsolidadoESEF. For example, an old type
            ' of Normal passes False.
            UsrSeleccionTipoDeposito1.Mostrar(Me._TipoAntiguo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse Me._TipoAntiguo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF)

        ElseIf pnlPantallas.Controls(0) Is UsrSeleccionTipoDeposito1 Then
            ' The wizard moves forward only when Validar succeeds. Otherwise it stays on the
            ' selection screen.
            If UsrSeleccionTipoDeposito1.Validar() Then
                UsrConfirmacionMemoria1.Mostrar()
            End If

        ElseIf pnlPantallas.Controls(0) Is UsrConfirmacionMemoria1 Then
            UsrConfirmacion1.Mostrar()

        ElseIf pnlPantallas.Controls(0) Is UsrConfirmacion1 Then
            ' Next on the final screen is treated as unreachable and throws.
            Throw New Exception("Caso imposible")
        End If
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        If pnlPantallas.Controls(0) Is UsrInformacionInicial1 Then
            Throw New Exception("Caso imposible")

        ElseIf pnlPantallas.Controls(0) Is UsrSeleccionTipoDeposito1 Then
            UsrInformacionInicial1.Mostrar()

        ElseIf pnlPantallas.Controls(0) Is UsrConfirmacionMemoria1 Then
            ' Going back passes the same flag as going forward, so the selection screen is shown
            ' the same way in both directions.
            UsrSeleccionTipoDeposito1.Mostrar(Me._TipoAntiguo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse Me._TipoAntiguo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF)

        ElseIf pnlPantallas.Controls(0) Is UsrConfirmacion1 Then
            UsrConfirmacionMemoria1.Mostrar()
        End If
    End Sub

    Private Sub btnFinalizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinalizar.Click
        ' DialogResult is set before Close so that ShowDialog returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
