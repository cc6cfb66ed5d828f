Imports Galvelor.GARRATRA.Controles
Imports Bradeto.IURE.Utiles

Namespace GeneracionEnvio
Public Class UsrCarpetaDestino

    Public Sub New()

        ' La llamada es necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return Me.ParentForm
        End Get
    End Property

    Private _FormularioActual As Entidades.Formulario = Nothing
    Public Property FormularioActual() As Entidades.Formulario
        Get
            Return _FormularioActual
        End Get
        Set(ByVal value As Entidades.Formulario)
            _FormularioActual = value
        End Set
    End Property

    Public Sub Mostrar()
        ' Runs every time the step is shown, so any folder picked earlier is replaced by
        ' RutaDirectorioEnvio.
        txtFicheroDestino.Text = Me.FormularioActual.RutaDirectorioEnvio

        'Si no existe el directorio lo creamos
        If Not System.IO.Directory.Exists(txtFicheroDestino.Text) Then
            ' Permissions for users are granted only when the folder is created here. A folder
            ' that already exists keeps its permissions.
            System.IO.Directory.CreateDirectory(txtFicheroDestino.Text)

            'Por si los crea desde con el programa ,con el usuario normal, asignemosle permisos a la carpeta para usuarios 
            Ficheros.DarPermisosUsuariosDir(txtFicheroDestino.Text)

        End If
 

        Me.Formulario.btnCancelar.Visible = True
        Me.Formulario.btnCancelar.Enabled = True

        Me.Formulario.btnAnterior.Visible = True
        Me.Formulario.btnAnterior.Enabled = True

        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnSiguiente.Enabled = True

        Me.Formulario.btnFinalizar.Visible = False
        Me.Formulario.btnFinalizar.Enabled = False

        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Accepts any folder text, including an empty one.
    ''' </summary>
    Public Function Validar() As Boolean
        Return True
    End Function

    Private Sub txtFicheroDestino_BotonClick(sender As Object, e As EventArgs) Handles txtFicheroDestino.BotonClick
        Using DialogoFicheroDestino As New FolderBrowserDialog()
        DialogoFicheroDestino.SelectedPath = Me.FormularioActual.RutaDirectorioEnvio
        Dim Resultado As System.Windows.Forms.DialogResult = DialogoFicheroDestino.ShowDialog()

        ' The text is only replaced when the dialog is accepted. A folder
        ' picked here is not created or given permissions.
        If Resultado = System.Windows.Forms.DialogResult.OK AndAlso DialogoFicheroDestino.SelectedPath <> "" Then
            txtFicheroDestino.Text = DialogoFicheroDestino.SelectedPath
        End If
        End Using

    End Sub


End Class
End Namespace
