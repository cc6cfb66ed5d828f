Imports System.ComponentModel

Namespace Wizard
    ''' <summary>
    ''' Asistente de varias páginas: muestra una WizardPage cada vez con los botones Atrás,
    ''' Siguiente, Finalizar y Cancelar abajo. Finalizar solo se habilita en las páginas de estilo
    ''' Finish; Finalizar y Cancelar cierran el formulario que lo contiene.
    ''' </summary>
    Public Class Wizard
        Inherits UserControl

        ''' <summary>
        ''' Carries the index of the page that was shown and of the page shown after the switch.
        ''' OldIndex is -1 when no page of the collection was selected before.
        ''' </summary>
        Public Class AfterSwitchPagesEventArgs
            Inherits EventArgs
            ''' <summary>
            ''' These fields are Protected so that the derived BeforeSwitchPagesEventArgs can write
            ''' mNewIndex through its own setter.
            ''' </summary>
            Protected mOldIndex As Integer
            Protected mNewIndex As Integer

            Friend Sub New(ByVal oldIndex As Integer, ByVal newIndex As Integer)
                mOldIndex = oldIndex
                mNewIndex = newIndex
            End Sub

            Public ReadOnly Property OldIndex() As Integer
                Get
                    Return mOldIndex
                End Get
            End Property

            Public ReadOnly Property NewIndex() As Integer
                Get
                    Return mNewIndex
                End Get
            End Property
        End Class

        ''' <summary>
        ''' El manejador puede cambiar la página de destino (NewIndex) o anular el cambio (Cancel).
        ''' </summary>
        Public Class BeforeSwitchPagesEventArgs
            Inherits AfterSwitchPagesEventArgs
            ''' <summary>
            ''' When a handler sets this to True, CambiarPagina returns without touching
            ''' SelectedPage and without raising AfterSwitchPages.
            ''' </summary>
            Public Cancel As Boolean

            Friend Sub New(ByVal oldIndex As Integer, ByVal newIndex As Integer)
                MyBase.New(oldIndex, newIndex)
            End Sub

            ''' <summary>
            ''' Shadows hides the base read-only NewIndex. Both properties read the same field, so a
            ''' value set here is what CambiarPagina reads after the event. An index outside
            ''' 0..Count-1 drops the switch silently.
            ''' </summary>
            Public Shadows Property NewIndex() As Integer
                Get
                    Return mNewIndex
                End Get
                Set(ByVal value As Integer)
                    mNewIndex = value
                End Set
            End Property
        End Class

        Public Event BeforeSwitchPages As EventHandler(Of BeforeSwitchPagesEventArgs)
        Public Event AfterSwitchPages As EventHandler(Of AfterSwitchPagesEventArgs)
        Public Event Cancel As CancelEventHandler
        Public Event Finish As EventHandler

        ''' <summary>
        ''' The collection gets this wizard so that every page inserted into it also becomes one of
        ''' the wizard's child controls.
        ''' </summary>
        Private ReadOnly mPages As New WizardPageCollection(Me)
        Private mSelectedPage As WizardPage
        Private mHeaderImage As Image
        Private WithEvents pnlBotones As New Panel
        Private WithEvents btnAtras As New Button
        Private WithEvents btnSiguiente As New Button
        Private WithEvents btnFinalizar As New Button
        Private WithEvents btnCancelar As New Button

        ''' <summary>
        ''' The four buttons are laid out left to right, 90 px wide at a 96 px step, so x is 8, 104,
        ''' 200 and 296. At y 11 a 26 px button leaves 11 px free below it in the 48 px panel.
        ''' </summary>
        Public Sub New()
            pnlBotones.Dock = DockStyle.Bottom
            pnlBotones.Height = 48
            Dim x As Integer = 8
            For Each b As Button In New Button() {btnAtras, btnSiguiente, btnFinalizar, btnCancelar}
                b.Size = New Size(90, 26)
                b.Location = New Point(x, 11)
                x += 96
                pnlBotones.Controls.Add(b)
            Next
            btnAtras.Text = "< Atrás"
            btnSiguiente.Text = "Siguiente >"
            btnFinalizar.Text = "Finalizar"
            btnCancelar.Text = "Cancelar"
            ' Without this, clicking Cancel would first validate the focused control of the page,
            ' and a field that fails validation could stop the wizard from being cancelled.
            btnCancelar.CausesValidation = False
            Me.Controls.Add(pnlBotones)
        End Sub

        ''' <summary>
        ''' The property is read-only, so the designer must serialize the pages into the existing
        ''' collection rather than assign a new one.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property Pages() As WizardPageCollection
            Get
                Return mPages
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property SelectedPage() As WizardPage
            Get
                Return mSelectedPage
            End Get
            Set(ByVal value As WizardPage)
                ' Every other page is hidden and the chosen one is moved to the front. A page that
                ' is not in the collection, or Nothing, gives an index of -1, which disables Back
                ' and Next. With 3 pages, selecting index 2 enables Back and disables Next.
                mSelectedPage = value
                For Each p As WizardPage In mPages
                    p.Visible = p Is value
                Next
                If value IsNot Nothing Then value.BringToFront()
                Dim indice As Integer = mPages.IndexOf(value)
                btnAtras.Enabled = indice > 0
                btnSiguiente.Enabled = indice >= 0 AndAlso indice < mPages.Count - 1
                btnFinalizar.Enabled = value IsNot Nothing AndAlso value.Style = WizardPageStyle.Finish
            End Set
        End Property

        ''' <summary>
        ''' Any later assignment of SelectedPage recomputes the button and overwrites this value. To
        ''' keep Next disabled on a page, set it in AfterSwitchPages, which runs after the
        ''' selection.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property NextEnabled() As Boolean
            Get
                Return btnSiguiente.Enabled
            End Get
            Set(ByVal value As Boolean)
                btnSiguiente.Enabled = value
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property BackEnabled() As Boolean
            Get
                Return btnAtras.Enabled
            End Get
            Set(ByVal value As Boolean)
                btnAtras.Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' Imagen que las páginas pintan a la derecha de su cabecera.
        ''' </summary>
        Public Property HeaderImage() As Image
            Get
                Return mHeaderImage
            End Get
            Set(ByVal value As Image)
                ' Pages keep no copy of the image and read it from their parent wizard while
                ' painting, so each page is repainted.
                mHeaderImage = value
                For Each p As WizardPage In mPages
                    p.Invalidate()
                Next
            End Set
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' An empty collection selects nothing. In that case the buttons keep their default
            ' enabled state.
            If mSelectedPage Is Nothing AndAlso mPages.Count > 0 Then SelectedPage = mPages(0)
        End Sub

        ''' <summary>
        ''' Pasa de la página actual a la de índice nuevoIndice, después de BeforeSwitchPages, que
        ''' puede cambiar el destino o anular el paso.
        ''' </summary>
        Private Sub CambiarPagina(ByVal nuevoIndice As Integer)
            ' This is -1 when nothing is selected.
            Dim anterior As Integer = mPages.IndexOf(mSelectedPage)
            Dim antes As New BeforeSwitchPagesEventArgs(anterior, nuevoIndice)
            RaiseEvent BeforeSwitchPages(Me, antes)
            ' The range check runs after the event, so a destination replaced by a handler is
            ' validated too.
            If antes.Cancel OrElse antes.NewIndex < 0 OrElse antes.NewIndex >= mPages.Count Then Exit Sub
            ' Assigning SelectedPage updates the button states before AfterSwitchPages handlers
            ' run.
            SelectedPage = mPages(antes.NewIndex)
            RaiseEvent AfterSwitchPages(Me, New AfterSwitchPagesEventArgs(anterior, antes.NewIndex))
        End Sub

        Private Sub btnAtras_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAtras.Click
            ' On the first page this asks for index -1, which is rejected by the range check if
            ' BackEnabled has re-enabled the button.
            CambiarPagina(mPages.IndexOf(mSelectedPage) - 1)
        End Sub

        Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSiguiente.Click
            CambiarPagina(mPages.IndexOf(mSelectedPage) + 1)
        End Sub

        Private Sub btnFinalizar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFinalizar.Click
            ' Finish is a plain EventHandler, so its handlers cannot stop the form from closing.
            ' Cancel, by contrast, can be stopped.
            RaiseEvent Finish(Me, EventArgs.Empty)
            CerrarFormulario(DialogResult.OK)
        End Sub

        Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click
            ' A handler that sets ce.Cancel to True keeps the form open.
            Dim ce As New CancelEventArgs
            RaiseEvent Cancel(Me, ce)
            If Not ce.Cancel Then CerrarFormulario(DialogResult.Cancel)
        End Sub

        Private Sub CerrarFormulario(ByVal resultado As DialogResult)
            ' When the wizard is not hosted on a form, the events are still raised but nothing is
            ' closed. DialogResult is set first so that a ShowDialog caller receives OK or Cancel.
            Dim frm As Form = Me.FindForm
            If frm IsNot Nothing Then
                frm.DialogResult = resultado
                frm.Close()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Páginas del asistente, en el orden en que se recorren.
    ''' </summary>
    Public Class WizardPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of WizardPage)

        Private mWizard As Wizard

        Friend Sub New(ByVal wizard As Wizard)
            mWizard = wizard
        End Sub

        ''' <summary>
        ''' Each page goes through Add and so through InsertItem, which also makes it a child
        ''' control.
        ''' </summary>
        Public Sub AddRange(ByVal paginas As WizardPage())
            For Each p As WizardPage In paginas
                Add(p)
            Next
        End Sub

        ''' <summary>
        ''' The control is added only once, even if it is already a child. A new page is visible
        ''' only if it is already the selected page, so pages added after a selection do not cover
        ''' the current one.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As WizardPage)
            MyBase.InsertItem(index, item)
            If Not mWizard.Controls.Contains(item) Then mWizard.Controls.Add(item)
            item.Visible = item Is mWizard.SelectedPage
        End Sub
    End Class
End Namespace
