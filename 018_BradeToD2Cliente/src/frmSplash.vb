''' <summary>
''' Splash form that, when loaded, shows the full four-part assembly version and a title built from
''' a fixed Spanish prefix plus Utiles.Constantes.EjercicioAplicacion, and closes itself when the
''' accept button is clicked.
''' </summary>
Public NotInheritable Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Replaces the designer placeholder entirely with all four version parts, unpadded, e.g.
        ' 3.2.0.15.
        Version.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision
        ' The prefix is a literal, so changing the displayed title text means editing this line.
        ApplicationTitle.Text = "Depósito digital " & Utiles.Constantes.EjercicioAplicacion

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub


End Class
