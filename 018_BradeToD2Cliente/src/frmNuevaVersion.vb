' Notice shown when a newer application version exists. The constructor keeps its own copy of the
' version data, the Load handler builds the texts and the download link from it, and FormClosing
' turns the mandatory flag into the dialog result. A caller can therefore read Abort for a
' mandatory update and OK otherwise.
Imports BradeTo.D2.Utiles

Public Class frmNuevaVersion
    Public nueva_version As clsVersion

    Sub New(ByVal nv As clsVersion)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.nueva_version = New clsVersion(nv.Aplicacion, nv.Version, nv.Obligatoria, nv.Comentarios)

    End Sub

    Private Sub frmNuevaVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If nueva_version.Obligatoria Then
            Me.Text = Me.Text.Replace("versión", "versión obligatoria")
            Me.lblTexto2.Text = "Actualize la versión para poder continuar. "
        Else
            Me.lblTexto2.Text = ""
        End If

        If Me.nueva_version.Comentarios <> "" Then
            ' Appended with +=, so it follows the mandatory-update sentence or, when the update is
            ' optional, the empty text set above.
            Me.lblTexto2.Text += "Los cambios realizados son:"
            Me.lblComentarios.Text = Me.nueva_version.Comentarios
        Else
            Me.lblComentarios.Text = ""
        End If
        Me.lblTexto1.Text = "Existe una nueva versión (" & Me.nueva_version.Version & ") del aplicativo en el apartado de descargas del Registro Electrónico."

        ' The year placeholder in the installer name is replaced by EjercicioAplicacion.
        Me.lblUrl.Text = "https://www.descargas-app.example/d2versiones/" & "Instalar_D2_XXXX.exe".Replace("XXXX", Constantes.EjercicioAplicacion)

    End Sub

    Private Sub lblUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblUrl.LinkClicked
        Me.lblUrl.LinkVisited = True
        System.Diagnostics.Process.Start(Me.lblUrl.Text)
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub


    Private Sub frmNuevaVersion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs however the form closes, including the window's close box, so the result always
        ' reflects Obligatoria.
        If Me.nueva_version.Obligatoria Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

End Class
