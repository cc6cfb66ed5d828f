' Privacy-policy consent dialog: the user chooses to accept or decline, and a single button
' follows that choice and closes the form with OK or Cancel. TextoBoton holds the only logic for
' the button's state, and it runs when the form loads and whenever either radio button changes.
' btnAceptar_Click then reads the same radio state to pick the dialog result.
Imports Galvelor.GARRATRA.Controles.Formulario
Imports BradeTo.D2.Utiles.Constantes
Public Class frmPrivacidad
    Inherits Formulario

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Me.Icon = My.Resources.D2
        ' The PruebasEnvio setting adds a test marker to the window title.
        If My.Settings.PruebasEnvio Then
            Me.Text = "(TEST) Depósito digital " & EjercicioAplicacion & " - Política de privacidad"
        Else
            Me.Text = "Depósito digital " & EjercicioAplicacion & " - Política de privacidad"
        End If
    End Sub


    Private Sub LinkPolPrivacidad_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkPolPrivacidad.LinkClicked
        LinkPolPrivacidad.LinkVisited = True
        Process.Start("https://www.entidad-ejemplo.example/politica-de-privacidad")
    End Sub

    Private Sub RadAceptoPrivacidad_CheckedChanged(sender As Object, e As EventArgs) Handles RadAceptoPrivacidad.CheckedChanged
        TextoBoton()
    End Sub

    Private Sub RadNoAceptoPrivacidad_CheckedChanged(sender As Object, e As EventArgs) Handles RadNoAceptoPrivacidad.CheckedChanged
        TextoBoton()
    End Sub

    ''' <summary>
    ''' Accept gives an enabled "Aceptar" button, and decline gives an enabled cancel-style "Salir"
    ''' button. If neither is checked, the button is disabled, so it cannot close the form until a
    ''' choice is made.
    ''' </summary>
    Private Sub TextoBoton()
        If RadAceptoPrivacidad.Checked Then
            btnAceptar.Enabled = True
            btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Normal
            btnAceptar.Text = "Aceptar"
        ElseIf RadNoAceptoPrivacidad.Checked Then
            btnAceptar.Enabled = True
            btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
            btnAceptar.Text = "Salir"
        Else
            btnAceptar.Enabled = False
            btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Normal
            btnAceptar.Text = "Aceptar"
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If RadAceptoPrivacidad.Checked Then
            ' Only the accept option returns OK, so "Salir" yields Cancel. Setting DialogResult
            ' closes a modally shown form.
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub frmPrivacidad_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Syncs the button with the radio state at load, before any user change.
        TextoBoton()
    End Sub
End Class
