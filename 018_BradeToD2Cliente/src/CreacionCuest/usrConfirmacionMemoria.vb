' Sums up the wizard choices on the confirmation step by reading the questionnaire type and the
' normalized-memoria flag from the type-selection control of the parent wizard form, and sets the
' wizard buttons so the user can go back or continue.
Namespace CreacionCuest
Public Class usrConfirmacionMemoria

    Private ReadOnly Property Formulario() As frmWizardCreacionDeposito
        Get
            ' Resolves the hosting wizard; while the control has no parent form this yields
            ' Nothing, and Mostrar would fail.
            Return CType(Me.ParentForm, frmWizardCreacionDeposito)
        End Get
    End Property

    Public Sub Mostrar()

        Me.Formulario.btnAnterior.Enabled = True

        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnFinalizar.Visible = False

        ' Assigning rather than appending resets the label, so showing the step again does not
        ' stack old summaries.
        Me.lblInfo.Text = "Ha seleccionado:" & vbCrLf
        Me.lblInfo.Text += "Tipo: " & Comunes.DataSets.SubtipoCuest.NombreLargo(Formulario.UsrSeleccionTipoDeposito1.TipoCuestionario) & vbCrLf
        ' Emprendedor gets no memoria line; for other types, an unchecked box leads to an ESEF
        ' note for ConsolidadoESEF and a document-management note otherwise.
        If Formulario.UsrSeleccionTipoDeposito1.TipoCuestionario <> Comunes.DataSets.SubtipoCuest.Subtipos.Emprendedor Then

            If Formulario.UsrSeleccionTipoDeposito1.MemoriaNormalizada Then
                Me.lblInfo.Text += "CUMPLIMENTAR la MEMORIA NORMALIZADA" & vbCrLf
            Else
                Me.lblInfo.Text += "NO cumplimentar la MEMORIA NORMALIZADA" & vbCrLf & vbCrLf
                If Formulario.UsrSeleccionTipoDeposito1.TipoCuestionario = Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF Then
                    Me.lblInfo.Text += "Deberá incluir la memoria en el documento ESEF." & vbCrLf
                Else
                    Me.lblInfo.Text += "Deberá incluir la memoria mediante la gestión de documentos." & vbCrLf
                End If
            End If
        End If
        Me.lblInfo.Text += vbCrLf
        Me.lblInfo.Text += "Si desea cambiar de opción pulse Anterior"

        Me.BringToFront()

    End Sub
End Class
End Namespace
