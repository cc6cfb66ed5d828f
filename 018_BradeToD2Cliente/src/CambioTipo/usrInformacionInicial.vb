' Opening step of the type-change wizard. Its constructor builds the explanatory text, and Mostrar
' sets the host form's buttons for a first page.
Namespace CambioTipo

Public Class usrInformacionInicial

    Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.lbInfo.Text = "Este asistente permite cambiar el tipo del depósito. "
        Me.lbInfo.Text += "Una vez realizado el cambio de tipo, sólo conservarán su valor aquellas "
        Me.lbInfo.Text += "claves que formen parte de los dos cuestionarios. El resto de claves "
        Me.lbInfo.Text += "se quedarán vacías." & vbNewLine & vbNewLine
        Me.lbInfo.Text += "Siga los pasos que se muestran a continuación."

    End Sub

    Private ReadOnly Property Formulario() As FrmCambioTipo
        Get
            Return Me.ParentForm
        End Get
    End Property
    Public Sub Mostrar()

        ' Back is disabled because this is the first step, and Finish is hidden until the
        ' confirmation step shows it.
        Formulario.btnAnterior.Enabled = False
        Formulario.btnSiguiente.Visible = True
        Formulario.btnFinalizar.Visible = False
        ' BringToFront raises this control above its sibling controls on the host form.
        Me.BringToFront()

    End Sub

End Class
End Namespace
