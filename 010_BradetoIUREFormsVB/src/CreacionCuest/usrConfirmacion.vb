' Last wizard step: it swaps the next button for finish and fills a label with a summary of the
' chosen form type and the name, CIF and description. It reads those values from the parent
' wizard's other step controls, so they must be filled before Mostrar runs. Validar always
' accepts.
Imports Bradeto.IURE.Dominios

Namespace CreacionCuest
Public Class usrConfirmacion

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
        Formulario.btnAnterior.Enabled = True
        Formulario.btnSiguiente.Visible = False
        Formulario.btnFinalizar.Visible = True

        lblInfo.Text = DameInformacionFinal()

        BringToFront()

    End Sub

    Public Function Validar() As Boolean

        Return True

    End Function

#End Region

#Region "M. Privados"

    Private Function DameInformacionFinal() As String

        Dim texto As String

        ' The form type value is converted to an integer and used as an index into the
        ' descriptions list.
        texto = "Tipo de formulario: " + TipoFormulario.Descripciones(CInt(Formulario.UsrSeleccionTipoFormulario1.TipoFormulario)) + Environment.NewLine
        texto += "Nombre: " + Formulario.UsrCompletarDatos1.Nombre + Environment.NewLine
        texto += "CIF: " + Formulario.UsrCompletarDatos1.CIF + Environment.NewLine
        texto += "Descripción: " + Formulario.UsrCompletarDatos1.Descripcion + Environment.NewLine

        Return texto

    End Function

#End Region

End Class
End Namespace
