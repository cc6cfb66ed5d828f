' Runs the type-selection step of the deposit wizard, where seven radio buttons choose the
' questionnaire subtype and one checkbox marks the normalized memoria. Choosing Normal, Mixto,
' Consolidado, ConsolidadoESEF or Emprendedor clears and locks the checkbox, while Abreviado,
' PYMES or no choice unlocks it. The field bMemoriaNormalizada keeps the user's own checkbox
' choice, so that passing through a locking type and back restores it. Validar checks that a type
' is chosen, and the confirmation step then reads TipoCuestionario and MemoriaNormalizada.
#Region "Imports"

Imports Galvelor.GARRATRA.Controles
Imports BradeTo.D2.Comunes.DataSets

#End Region

Namespace CreacionCuest
Public Class usrSeleccionTipoDeposito

#Region "Declaraciones"

    ''' <summary>
    ''' Remembered checkbox choice, written only while no locking type is selected, so the forced
    ''' Unchecked state never replaces it.
    ''' </summary>
    Dim bMemoriaNormalizada As Boolean

#End Region

    Private ReadOnly Property Formulario() As frmWizardCreacionDeposito
        Get
            Return CType(Me.ParentForm, frmWizardCreacionDeposito)
        End Get
    End Property

    Public Sub Mostrar()

        Me.Formulario.btnAyuda.Visible = True

        Me.Formulario.btnAnterior.Enabled = True

        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnFinalizar.Visible = False

        ' Takes the box state on display as the choice to restore, unless a locking type forces it off.
        If Me.txtNormal.Checked = False And Me.txtMixto.Checked = False And
           Me.txtConsolidado.Checked = False And Me.txtConsolidadoESEF.Checked = False And Me.txtEmprendedor.Checked = False Then
            Me.bMemoriaNormalizada = (Me.chkMemoriaNormalizada.Checked = System.Windows.Forms.CheckState.Checked)
        End If

        ' The Emprendedor option appears only once the application year reaches the Emprendedor
        ' year constant.
        If Utiles.Constantes.EjercicioAplicacion >= Utiles.Constantes.EjercicioEmprendedor Then
            Me.txtEmprendedor.Visible = True
        Else
            Me.txtEmprendedor.Visible = False
        End If

        Me.BringToFront()

    End Sub

    Public Function Validar() As Boolean

        ' Succeeds as soon as any of the seven radio buttons is checked, and fails when none is.
        If Me.txtNormal.Checked = True OrElse
           Me.txtAbreviado.Checked = True OrElse
           Me.txtPYMES.Checked = True OrElse
           Me.txtMixto.Checked = True OrElse
           Me.txtConsolidado.Checked = True OrElse
           Me.txtConsolidadoESEF.Checked = True OrElse
           Me.txtEmprendedor.Checked = True Then
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' The radio buttons are tested in a fixed order and the first checked one wins; with none
    ''' checked it falls back to Normal, so Validar should pass first.
    ''' </summary>
    Public ReadOnly Property TipoCuestionario() As SubtipoCuest.Subtipos
        Get
            If Me.txtNormal.Checked Then
                Return SubtipoCuest.Subtipos.Normal
            ElseIf Me.txtAbreviado.Checked Then
                Return SubtipoCuest.Subtipos.Abreviado
            ElseIf Me.txtPYMES.Checked Then
                Return SubtipoCuest.Subtipos.PYMES
            ElseIf Me.txtMixto.Checked Then
                Return SubtipoCuest.Subtipos.Mixto
            ElseIf Me.txtConsolidado.Checked Then
                Return SubtipoCuest.Subtipos.Consolidado
            ElseIf Me.txtConsolidadoESEF.Checked Then
                Return SubtipoCuest.Subtipos.ConsolidadoESEF
            ElseIf Me.txtEmprendedor.Checked Then
                Return SubtipoCuest.Subtipos.Emprendedor
            Else
                Return SubtipoCuest.Subtipos.Normal ' Devolvemos algo por defecto
            End If
        End Get
    End Property


    Public ReadOnly Property MemoriaNormalizada() As Boolean
        Get
            Return (Me.chkMemoriaNormalizada.Checked = System.Windows.Forms.CheckState.Checked)
        End Get
    End Property
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNormal.CheckedChanged,
            txtAbreviado.CheckedChanged, txtPYMES.CheckedChanged,
            txtMixto.CheckedChanged, txtConsolidado.CheckedChanged, txtConsolidadoESEF.CheckedChanged, txtEmprendedor.CheckedChanged

        ' Example: with PYMES selected and the box checked, choosing Mixto clears and locks the
        ' box, but the field stays True, so choosing PYMES again restores Checked.
        If Me.txtNormal.Checked Or Me.txtMixto.Checked Or Me.txtConsolidado.Checked Or Me.txtConsolidadoESEF.Checked Or Me.txtEmprendedor.Checked Then

            Me.chkMemoriaNormalizada.Checked = CheckState.Unchecked
            Me.chkMemoriaNormalizada.Enabled = False
        Else

            ' The restore comes from the field rather than the current box state, because a
            ' locking type may have just forced that state to Unchecked.
            Me.chkMemoriaNormalizada.Checked = IIf(Me.bMemoriaNormalizada, CheckState.Checked, CheckState.Unchecked)
            Me.chkMemoriaNormalizada.Enabled = True
        End If

    End Sub

    Private Sub chkMemoriaNormalizada_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMemoriaNormalizada.CheckedChanged

        ' The same guard as the radio handler, so changes made by that handler under a locking
        ' type are not recorded.
        If Me.txtNormal.Checked = False And Me.txtMixto.Checked = False And
           Me.txtConsolidado.Checked = False And Me.txtConsolidadoESEF.Checked = False And Me.txtEmprendedor.Checked = False Then
            Me.bMemoriaNormalizada = (Me.chkMemoriaNormalizada.Checked = System.Windows.Forms.CheckState.Checked)
        End If

    End Sub
End Class
End Namespace
