' A wizard step that offers three form-type options, sets the parent wizard's navigation buttons
' when shown, and maps the chosen option to a form type and subtype. Only txtATR maps to a
' concrete value; any other choice gives the enums' default.
Namespace CreacionCuest
Public Class usrSeleccionTipoFormulario

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' The caption of the first option comes from the first entry of the type descriptions, so
        ' that list must hold at least one item.
        txtATR.Text = Bradeto.IURE.Dominios.TipoFormulario.Descripciones().Item(0)
    End Sub
    Private ReadOnly Property Formulario() As frmWizardCreacionFormulario
        Get
            ' Mostrar relies on this cast, so the control must sit inside a
            ' frmWizardCreacionFormulario or the conversion fails.
            Return CType(ParentForm, frmWizardCreacionFormulario)
        End Get
    End Property
    Public Sub Mostrar()
        Formulario.btnAyuda.Visible = False
        Formulario.btnAnterior.Enabled = True
        Formulario.btnSiguiente.Visible = True
        Formulario.btnFinalizar.Visible = False
        txtDST.Enabled = False
        txtSRF.Enabled = True
        Me.BringToFront()
    End Sub
    ''' <summary>
    ''' Checking any of the three options counts as valid, even though only txtATR yields a specific
    ''' type and subtype below.
    ''' </summary>
    Public Function Validar() As Boolean
        If txtATR.Checked OrElse txtDST.Checked OrElse txtSRF.Checked Then
            Validar = True
        Else
            Validar = False
        End If
    End Function
    Public ReadOnly Property TipoFormulario() As Bradeto.IURE.Dominios.TipoFormulario.enumTipoFormulario
        Get
            If txtATR.Checked Then
                Return Dominios.TipoFormulario.enumTipoFormulario.ActualizacionTitularReal
            Else
                ' Nothing on an enum gives its default zero member, not a null.
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property SubtipoFormulario() As Bradeto.IURE.Dominios.SubtipoFormulario.enumSubtipoFormulario
        Get
            If txtATR.Checked Then
                Return Dominios.SubtipoFormulario.enumSubtipoFormulario.ActualizacionTitularReal
            Else
                Return Nothing
            End If
        End Get
    End Property
End Class
End Namespace
