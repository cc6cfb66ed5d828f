' Wizard page shown after a failed validation, offering only the Previous button. InfoError reads
' and writes the message label directly, so the caller can set the text before or after Mostrar.
Namespace Documentos.WizardDocumento
Public Class usrError

    Sub New()
        ' Llamada necesaria al diseñador.
        InitializeComponent()
        Me.imagenError.Image = SystemIcons.Error.ToBitmap()
    End Sub
    Public Sub Mostrar(ByVal frm As frmWizardDocumento)
        Me.BringToFront()
        'Mostrar los botones
        frm.btnAnterior.Visible = True
        frm.btnSiguiente.Visible = False
        frm.btnFinalizar.Visible = False
        'Información del proceso
        frm.lblTitulo.Text = "Error de validación"

    End Sub
    Public Property InfoError As String
        Get
            Return Me.lblError.Text
        End Get
        Set(value As String)
            Me.lblError.Text = value
        End Set
    End Property
End Class
End Namespace
