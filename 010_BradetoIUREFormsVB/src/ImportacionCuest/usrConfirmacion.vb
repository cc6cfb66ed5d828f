Namespace ImportacionCuest
''' <summary>
''' Último paso: muestra el nombre y la descripción escritos en UsrCompletarDatos1 antes de crear
''' el formulario.
''' </summary>
Public Class usrConfirmacion
    Public Sub New()
        InitializeComponent()

        Me.imagenOK.Image = My.Resources.OK.ToBitmap
    End Sub
    Private ReadOnly Property Formulario() As FrmImportarDatos
        Get
            Return CType(Me.ParentForm, FrmImportarDatos)
        End Get
    End Property
    Public Sub Mostrar()
        Me.Formulario.btnAnterior.Enabled = True
        Me.Formulario.btnSiguiente.Visible = False
        Me.Formulario.btnFinalizar.Visible = True

        ' Se rehace en cada Mostrar, así refleja lo cambiado al volver atrás.
        Me.lblInfo.Text = DameInformacionFinal()
        Me.BringToFront()
    End Sub
    Private Function DameInformacionFinal() As String
        Dim sInformacion As String = ""

        sInformacion &= "Nombre: " & Formulario.UsrCompletarDatos1.Nombre & System.Environment.NewLine
        sInformacion &= "Descripción: " & Formulario.UsrCompletarDatos1.Descripcion & System.Environment.NewLine

        Return sInformacion
    End Function
    Public Property Informacion() As String
        Get
            Return lblInfo.Text
        End Get
        Set(ByVal value As String)
            lblInfo.Text = value
        End Set
    End Property
End Class
End Namespace
