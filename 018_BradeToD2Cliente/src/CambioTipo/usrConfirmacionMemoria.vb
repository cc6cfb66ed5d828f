' A confirmation step of the type-change wizard summarizes the user's choice of deposit type and
' whether the normalized memoria must be filled in. Mostrar reads that choice from the parent
' form's UsrSeleccionTipoDeposito1 control, sets the parent's navigation buttons, and rebuilds
' lblInfo from scratch. The control only works when it is hosted on an FrmCambioTipo.
Namespace CambioTipo
Public Class usrConfirmacionMemoria

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private ReadOnly Property Formulario() As FrmCambioTipo
        Get
            ' CType throws if the hosting form is of another type, and every use in Mostrar fails
            ' if the control has no parent form yet.
            Return CType(Me.ParentForm, FrmCambioTipo)
        End Get
    End Property

    Public Sub Mostrar()
        Me.Formulario.btnAnterior.Enabled = True
        Me.Formulario.btnSiguiente.Visible = True
        ' Finalizar stays hidden because this step still leads forward through Siguiente.
        Me.Formulario.btnFinalizar.Visible = False

        Me.lblInfo.Text = "Ha seleccionado:" & vbCrLf

        Me.lblInfo.Text &= "Tipo: " & Comunes.DataSets.SubtipoCuest.NombreLargo(Me.Formulario.UsrSeleccionTipoDeposito1.TipoCuestionario) & vbCrLf
        ' For Extraordinaria, no memoria line is added, so only the type and the closing hint are
        ' shown.
        If Me.Formulario.UsrSeleccionTipoDeposito1.TipoCuestionario <> Comunes.DataSets.SubtipoCuest.Subtipos.Extraordinaria Then
            If Me.Formulario.UsrSeleccionTipoDeposito1.MemoriaNormalizada Then
                Me.lblInfo.Text &= "CUMPLIMENTAR la MEMORIA NORMALIZADA" & vbCrLf
            Else
                ' For example, a non-eSEF type without the normalized memoria shows the NO line, a
                ' blank line, then the document-management instruction.
                Me.lblInfo.Text &= "NO cumplimentar la MEMORIA NORMALIZADA" & vbCrLf & vbCrLf
                'depositos ESEF
                If Me.Formulario.UsrSeleccionTipoDeposito1.TipoCuestionario = Comunes.DataSets.SubtipoCuest.Subtipos.eSEF Then
                    Me.lblInfo.Text &= "Deberá incluir la memoria en el documento ESEF." & vbCrLf
                Else
                    Me.lblInfo.Text &= "Deberá incluir la memoria mediante la gestión de documentos." & vbCrLf
                End If

            End If
        End If

        Me.lblInfo.Text &= vbCrLf

        Me.lblInfo.Text &= "Si desea cambiar de opción pulse Anterior"

        Me.BringToFront() 'para que se vea este control y no el anterior
    End Sub


End Class
End Namespace
