' A step of the FrmCambioTipo wizard where the user picks a new deposit subtype and whether the
' "memoria normalizada" box is ticked. Mostrar sets the wizard buttons, enables either the two
' consolidated options or the five individual ones, and shows Emprendedor only from a given
' exercise year. Choosing Normal, Mixto, Consolidado, ConsolidadoESEF or Emprendedor forces the
' box off and locks it. Abreviado and PYMES restore the user's last choice, which is kept in
' bMemoriaNormalizada. The parent form reads TipoCuestionario and MemoriaNormalizada, and calls
' Validar to block a change that leaves both the memoria flag and the type unchanged.
Imports BradeTo.D2.Utiles.Constantes
Namespace CambioTipo
Public Class usrSeleccionTipoDeposito


    ''' <summary>
    ''' Remembers the box value set while no forcing type is selected, so switching from Normal back
    ''' to Abreviado restores it instead of leaving it cleared.
    ''' </summary>
    Dim bMemoriaNormalizada As Boolean

    ''' <summary>
    ''' Requires this control to sit directly on a FrmCambioTipo, because ParentForm is converted to
    ''' that form type.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmCambioTipo
        Get
            Return Me.ParentForm
        End Get
    End Property

    ''' <summary>
    ''' If esConsolidado is True, only Consolidado and ConsolidadoESEF stay selectable; if False,
    ''' only the other five do.
    ''' </summary>
    Public Sub Mostrar(ByVal esConsolidado As Boolean)

        Me.Formulario.btnAnterior.Enabled = True
        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnFinalizar.Visible = False
        ' The choice is captured on display, unless a type that forces the box off is selected.
        If Not (txtNormal.Checked OrElse txtMixto.Checked OrElse txtConsolidado.Checked OrElse txtConsolidadoESEF.Checked OrElse txtEmprendedor.Checked) Then
            bMemoriaNormalizada = chkMemoriaNormalizada.Checked = CheckState.Checked
        End If

        txtAbreviado.Enabled = Not esConsolidado
        txtMixto.Enabled = Not esConsolidado
        txtPYMES.Enabled = Not esConsolidado
        txtNormal.Enabled = Not esConsolidado
        txtEmprendedor.Enabled = Not esConsolidado
        txtConsolidado.Enabled = esConsolidado
        txtConsolidadoESEF.Enabled = esConsolidado

        ' The enabled state set above still applies, but before that exercise year Emprendedor is
        ' hidden.
        If EjercicioAplicacion >= BradeTo.D2.Utiles.Constantes.EjercicioEmprendedor Then
            txtEmprendedor.Visible = True
        Else
            txtEmprendedor.Visible = False
        End If

        ' Raises this step above the other steps that share the form's area.
        Me.BringToFront()
    End Sub

    Public Function Validar() As Boolean

        ' Fails only when both pairs match, so changing just the memoria flag is accepted. For
        ' example, Abreviado to Abreviado with memoria going from false to true returns True.
        If Not ((Me.Formulario.MemoriaAntiguo = Me.Formulario.MemoriaNuevo) And (Me.Formulario.TipoAntiguo = Me.Formulario.TipoNuevo)) Then
            Return True
        Else
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion("Se debe seleccionar un tipo de depósito distinto.", "Atención", Me)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Options are tested in a fixed order, and when none is checked the result falls back to
    ''' Normal.
    ''' </summary>
    Public ReadOnly Property TipoCuestionario() As BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos

        Get

            If txtNormal.Checked Then
                Return BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Normal
            ElseIf txtAbreviado.Checked Then
                Return BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Abreviado
            ElseIf txtPYMES.Checked Then
                Return BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.PYMES
            ElseIf txtMixto.Checked Then
                Return BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Mixto
            ElseIf txtConsolidado.Checked Then
                Return BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado
            ElseIf txtConsolidadoESEF.Checked Then
                Return BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF
            ElseIf txtEmprendedor.Checked Then
                Return BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Emprendedor
            Else
                Return BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Normal
            End If

        End Get


    End Property

    Public ReadOnly Property MemoriaNormalizada() As Boolean

        Get
            Return (chkMemoriaNormalizada.Checked = CheckState.Checked)
        End Get

    End Property

    ''' <summary>
    ''' One handler serves all seven options, so it also runs for the option being cleared; the box
    ''' state left by the last event is what remains.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNormal.CheckedChanged, txtAbreviado.CheckedChanged, txtPYMES.CheckedChanged, txtMixto.CheckedChanged, txtConsolidado.CheckedChanged, txtEmprendedor.CheckedChanged, txtConsolidadoESEF.CheckedChanged

        If txtNormal.Checked OrElse txtMixto.Checked OrElse txtConsolidado.Checked OrElse txtConsolidadoESEF.Checked OrElse txtEmprendedor.Checked Then
            chkMemoriaNormalizada.Checked = CheckState.Unchecked
            chkMemoriaNormalizada.Enabled = False
        Else
            ' Restores the remembered choice and unlocks the box for Abreviado, PYMES or no
            ' selection.
            chkMemoriaNormalizada.Checked = IIf(bMemoriaNormalizada, CheckState.Checked, CheckState.Unchecked)
            chkMemoriaNormalizada.Enabled = True

        End If
    End Sub

    Private Sub chkMemoriaNormalizada_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMemoriaNormalizada.CheckedChanged

        ' A change made while a type that forces the box off is selected is not recorded into
        ' bMemoriaNormalizada.
        If Not (txtNormal.Checked OrElse txtMixto.Checked OrElse txtConsolidado.Checked OrElse txtConsolidadoESEF.Checked OrElse txtEmprendedor.Checked) Then
            bMemoriaNormalizada = (chkMemoriaNormalizada.Checked = CheckState.Checked)
        End If
    End Sub
End Class
End Namespace
