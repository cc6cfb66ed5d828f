' A base dialog for wizards that routes the Cancel, Next, Back, Finish and Help buttons to
' overridable hooks, which do nothing here. Derived forms supply the step logic by overriding
' Anterior, Siguiente, Finalizar and Ayuda. The constructor loads a persistence agent and sets the
' navigation button images, and Cancelar closes the form with DialogResult.Abort.
Imports Galvelor.GARRATRA.Controles
Imports BradeTo.D2.AgentePersistencia

Public Class frmPatronWizard
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Añadir cualquier inicialización después de la llamada a InitializeComponent()
        Me.CargarPersistencia(New clsAgentePersistencia())
        ' Imágenes de los botones
        Me.btnSiguiente.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.Siguiente).ToBitmap
        Me.btnAnterior.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.Atras).ToBitmap
    End Sub

#End Region

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Cancelar()
    End Sub

    ''' <summary>
    ''' Overridable, so a derived wizard can run its own checks before closing. Abort lets the
    ''' caller tell a cancellation apart from a normal finish.
    ''' </summary>
    Protected Overridable Sub Cancelar()
        Me.DialogResult = DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        Siguiente()
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        Anterior()
    End Sub

    Private Sub btnFinalizar_Click(sender As Object, e As EventArgs) Handles btnFinalizar.Click
        Finalizar()
    End Sub

    Private Sub btnAyuda_Click(sender As Object, e As EventArgs) Handles btnAyuda.Click
        Ayuda()
    End Sub

    ''' <summary>
    ''' All four hooks are empty, so their buttons have no effect unless a derived form overrides
    ''' them.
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
