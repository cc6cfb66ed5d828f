' This control is the wizard step that asks whether to attach a text file or write one. Mostrar
' puts it at the front of the wizard panel and sets the buttons and title. The read-only
' properties report the two radio buttons to the form.
Imports Galvelor.GARRATRA.Controles.TextBoxes

Namespace Documentos.WizardDocumento
	Partial Public Class usrAdjuntarOEditarTexto
		Inherits System.Windows.Forms.UserControl

		Public Sub New()
			InitializeComponent()

		End Sub

		Public Event RadioButtonChanged As EventHandler

		Public Sub Mostrar(ByVal frm As frmWizardDocumento)
			' BringToFront moves the control to index 0 of its parent's Controls, which is how the
			' form knows the current step.
			Me.BringToFront()

			frm.btnAnterior.Visible = True
			frm.btnSiguiente.Visible = True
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
				' False while neither option is checked, so Next refuses to go on.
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


		''' <summary>
		''' Both radio buttons raise the single RadioButtonChanged event for listeners.
		''' </summary>
		Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbEditar.CheckedChanged, rbAdjuntar.CheckedChanged
			RaiseEvent RadioButtonChanged(Me, e)
		End Sub
	End Class
End Namespace
