' First wizard step: it disables back, shows next, hides help and finish, then brings itself to
' the front. Validar always lets the wizard continue.
Namespace CreacionCuest
Public Class usrIntroduccion

#Region "P. Privadas"

    Private ReadOnly Property Formulario() As frmWizardCreacionFormulario
        Get
            Return CType(Me.ParentForm, frmWizardCreacionFormulario)
        End Get
    End Property

#End Region

#Region "M. Públicos"

    Public Sub Mostrar()

        Formulario.btnAyuda.Visible = False
        Formulario.btnAnterior.Enabled = False
        Formulario.btnSiguiente.Visible = True
        Formulario.btnFinalizar.Visible = False

        BringToFront()

    End Sub

    Public Function Validar() As Boolean

        Return True

    End Function

#End Region

End Class

End Namespace
