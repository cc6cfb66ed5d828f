' One wizard page offering a choice between attaching a file and editing text, shown through
' rbAdjuntar and rbEditar. Mostrar brings the page to the front so the wizard sees it as current,
' and it sets the wizard's buttons and title. TextoEditado holds the edited text between editor
' runs and until Finalizar writes it.
Namespace Documentos.WizardDocumento
Public Class usrAdjuntarOEditarTexto
#Region "Eventos"
    Public Event RadioButtonChanged As EventHandler
#End Region
    Public Sub Mostrar(ByVal frm As frmWizardDocumento)
        Me.BringToFront()
        frm.btnAnterior.Visible = True
        frm.btnSiguiente.Visible = True
        ' Finalizar is hidden here because the choice still has to be confirmed through Next.
        frm.btnFinalizar.Visible = False
        frm.lblTitulo.Text = "Seleccione una opción"

    End Sub
    Private _textoEditado As String
    Public Property TextoEditado() As String
        Get
            Return _textoEditado
        End Get
        Set(ByVal value As String)
            _textoEditado = value
        End Set
    End Property
    Public ReadOnly Property HaySeleccion() As Boolean
        Get
            ' False until the user picks one of the two radio buttons; Next checks this before
            ' routing.
            Return rbAdjuntar.Checked OrElse rbEditar.Checked
        End Get
    End Property
    Public ReadOnly Property Editar() As Boolean
        Get
            Return rbEditar.Checked
        End Get
    End Property
    Public ReadOnly Property Adjuntar() As Boolean
        Get
            Return rbAdjuntar.Checked
        End Get
    End Property
    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAdjuntar.CheckedChanged, rbEditar.CheckedChanged
        ' Both radio buttons share this handler, so the event is raised once for each button whose
        ' checked state changes.
        RaiseEvent RadioButtonChanged(Me, e)
    End Sub
End Class
End Namespace
