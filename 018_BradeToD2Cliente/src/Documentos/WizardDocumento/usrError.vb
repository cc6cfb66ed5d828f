' Error step of the document wizard. It leaves only Previous visible so the user can go back, and
' exposes the validation message through its label.
Namespace Documentos.WizardDocumento
Public Class usrError

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        imagenError.Image = System.Drawing.SystemIcons.Error.ToBitmap
    End Sub

    Public Sub Mostrar(ByVal frm As frmWizardDocumento)

        Me.BringToFront()

        frm.btnAnterior.Visible = True
        frm.btnSiguiente.Visible = False
        frm.btnFinalizar.Visible = False
        frm.lblTitulo.Text = "Error de validación"

    End Sub

    ''' <summary>
    ''' Reads and writes the label text directly, so the value is whatever message was last
    ''' assigned.
    ''' </summary>
    Public Property InfoError() As String
        Get
            Return lblError.Text
        End Get
        Set(ByVal value As String)
            lblError.Text = value
        End Set
    End Property

End Class
End Namespace
