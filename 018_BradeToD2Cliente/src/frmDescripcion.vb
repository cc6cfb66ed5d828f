' Dialog that edits the current deposit's description: the text box is filled from DepositoActual
' on load, Aceptar writes it back and marks the deposit modified, and Cancelar closes without
' saving.
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Public Class frmDescripcion
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        CargarPersistencia(New AgentePersistencia.clsAgentePersistencia())

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.Icon = My.Resources.D2

    End Sub

    Private Sub frmDescripcion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.txtDescripcion.Text = DepositoActual.Descripcion
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Empty text is refused with a warning and the dialog stays open, so a blank description
        ' is never saved.
        If Me.txtDescripcion.Text <> "" Then
            DepositoActual.Descripcion = Me.txtDescripcion.Text
            DepositoActual.MarcarComoModificado()
            Me.Close()
        Else
            Mensaje.MostrarExclamacion("La descripción debe estar llena.", "Atención", Me)
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
