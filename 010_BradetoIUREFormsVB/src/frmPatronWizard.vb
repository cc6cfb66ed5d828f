' A base dialog for wizards: each button's click handler forwards to an overridable method, and
' the navigation, finish and help methods do nothing here, so derived forms supply the step logic.
' Cancelling closes the dialog with an Abort result. The constructor builds the designer controls
' first, then loads persistence, then sets the arrow images on the navigation buttons.
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Botones
Imports Bradeto.IURE.AgentePersistenciaIURE
Imports Galvelor.GARRATRA.Controles.Persistencia
Public Class frmPatronWizard

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' This runs after InitializeComponent, so the designer's controls already exist when the
        ' persistence agent is loaded.
        CargarPersistencia(New AgentePersistencia())

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        btnSiguiente.Imagen = Util.DameIcono(Iconos.boton_arrow_right).ToBitmap()
        btnAnterior.Imagen = Util.DameIcono(Iconos.boton_arrow_left).ToBitmap()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Cancelar()
    End Sub
    ''' <summary>
    ''' A caller of ShowDialog gets Abort rather than Cancel here. An override that does not call
    ''' the base version leaves the form open.
    ''' </summary>
    Protected Overridable Sub Cancelar()
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        Siguiente()
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        Anterior()
    End Sub

    Private Sub btnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalizar.Click
        Finalizar()
    End Sub

    Private Sub btnAyuda_Click(sender As Object, e As EventArgs) Handles btnAyuda.Click
        Ayuda()
    End Sub

    ''' <summary>
    ''' This is empty by default, so the navigation buttons do nothing until a derived wizard
    ''' overrides these methods.
    ''' </summary>
    Protected Overridable Sub Anterior()

    End Sub

    Protected Overridable Sub Siguiente()

    End Sub

    Protected Overridable Sub Finalizar()

    End Sub

    Protected Overridable Sub Ayuda()

    End Sub


End Class
