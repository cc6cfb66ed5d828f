Imports Galvelor.GARRATRA.Controles.GestorMensajes

Namespace ImportacionCuest
''' <summary>
''' Paso del asistente de importación en que se elige el ZIP del formulario; muestra su huella
''' digital (SHA256).
''' </summary>
Public Class UsrSelecciomFichero

    Public Sub New()
        InitializeComponent()
    End Sub

    Private ReadOnly Property Formulario() As FrmImportarDatos
        Get
            ' Works only while the control is hosted on an FrmImportarDatos: a different parent
            ' form makes the cast fail, and with no parent the property returns Nothing.
            Return CType(Me.ParentForm, FrmImportarDatos)
        End Get
    End Property

    ''' <summary>
    ''' As the first step, it hides Anterior and Finalizar and shows only Siguiente.
    ''' </summary>
    Public Sub Mostrar()
        Me.Formulario.btnAnterior.Visible = False
        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnFinalizar.Visible = False

        Me.txtFicheroDestino.Focus()
        Me.BringToFront()
    End Sub

    Public Function Fichero() As String
        Return Me.txtFicheroDestino.Text
    End Function

    Public Function Validar() As Boolean
        If (Me.txtFicheroDestino.Text <> "") Then
            ' The extension check ignores case, so .ZIP is accepted. Whether the file exists is
            ' not checked here.
            If System.IO.Path.GetExtension(Fichero()).ToLower <> ".zip" Then
                Mensaje.MostrarExclamacion("La extensión del fichero debe ser zip", "Atención", Me)
                Return False
            End If
            Return True
        Else
            ' An empty path shows a warning and blocks moving on.
            Mensaje.MostrarExclamacion("Se debe escoger el fichero con los datos del formulario.", "Atención", Me)
            Return False
        End If
    End Function

    Private Sub txtFicheroDestino_BotonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFicheroDestino.BotonClick
        Using ofd As New OpenFileDialog
        ofd.Filter = "Ficheros ZIP (*.zip)|*.zip"

        ofd.ShowDialog()

        ' Si se cancela, FileName queda vacío y se conserva el fichero anterior.
        If ofd.FileName <> "" Then
            txtFicheroDestino.Text = ofd.FileName
        End If
        End Using

        ' The SHA256 hash is computed only when the chosen path exists on disk; otherwise the
        ' label keeps its previous text.
        If (Me.txtFicheroDestino.Text <> "") And (System.IO.File.Exists(Me.txtFicheroDestino.Text)) Then
            lbMD5.Text = "La huella digital (SHA256) del formulario es: " + Bradeto.IURE.Utiles.CalculoSHA256.ObtnerSHA256Base64(Me.txtFicheroDestino.Text)
        End If

    End Sub

End Class
End Namespace
