' Base form that keeps its window state, position and size through the IPersistente members and a
' clsPersistente created on first use. It saves them on closing when an agent is present, and F1
' raises MostrarAyuda. AplicarConfig restores values from XML, ObtenerConfig writes the current
' ones and Modificado compares the two; the last two use the restore bounds when the window is not
' Normal. Load and FormClosing add and remove each instance in the shared OpenForms list, which
' AñadirFormulario also uses to cascade a new form 30 pixels past open forms with the same Name.
' AcceptButton and CancelButton take Boton wrappers and pass their BotonInterno to the base form.
Imports Galvelor.GARRATRA.Controles.Persistencia
Imports Galvelor.GARRATRA.Controles.Persistencia.ConfiguracionXML
Imports Galvelor.GARRATRA.Controles.Botones

Namespace Formulario
    Public Class Formulario
        Inherits Form
        Implements IPersistente

        ' Eventos
        Public Event Cerrando As FormClosingEventHandler
        Public Event MostrarAyuda As EventHandler

        ' Variables miembro
        Private mPersistente As clsPersistente
        Private bDeshabilitarCruz As Boolean = False
        Private btnAcceptButton As Boton = Nothing
        Private btnCancelButton As Boton = Nothing
        ''' <summary>
        ''' Shared by all Formulario instances. It is created by the first AñadirFormulario call.
        ''' </summary>
        Friend Shared OpenForms As List(Of Formulario)

        ' Overrides
        Protected NotOverridable Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
            Get
                Dim cp As CreateParams = MyBase.CreateParams

                If Me.bDeshabilitarCruz Then
                    ' Adds the 512 class-style bit. CreateParams is read when the window handle is
                    ' created, so DeshabilitarCruz must be set before that; the setter alone does
                    ' not recreate the handle.
                    cp.ClassStyle = cp.ClassStyle Or 512
                End If

                Return cp
            End Get
        End Property

        ' Constructor
        Sub New()
            Me.Font = Util.Fuente
            ' KeyPreview lets the form receive KeyUp first, so F1 reaches Formulario_KeyUp even
            ' when a child control has focus.
            Me.KeyPreview = True

            If Not Me.DesignMode Then
                Me.StartPosition = FormStartPosition.CenterScreen
            End If
        End Sub

        ' Propiedades
        <System.ComponentModel.DefaultValue(False)> _
        Public Property DeshabilitarCruz() As Boolean
            Get
                Return bDeshabilitarCruz
            End Get
            Set(ByVal Value As Boolean)
                bDeshabilitarCruz = Value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(GetType(Botones.Boton), Nothing), System.ComponentModel.Browsable(False)> _
        Public Shadows Property AcceptButton() As Boton
            Get
                Return btnAcceptButton
            End Get
            Set(ByVal value As Boton)
                ' The Boton is kept for the getter and value.BotonInterno goes to the base
                ' property. Nothing clears both.
                If Not value Is Nothing Then
                    btnAcceptButton = value
                    MyBase.AcceptButton = value.BotonInterno
                Else
                    btnAcceptButton = Nothing
                    MyBase.AcceptButton = Nothing
                End If
            End Set
        End Property

        <System.ComponentModel.DefaultValue(GetType(Botones.Boton), Nothing), System.ComponentModel.Browsable(False)> _
        Public Shadows Property CancelButton() As Boton
            Get
                Return btnCancelButton
            End Get
            Set(ByVal value As Boton)
                If Not value Is Nothing Then
                    btnCancelButton = value
                    ' As with AcceptButton, the base CancelButton gets the inner control while the
                    ' getter returns the wrapper.
                    MyBase.CancelButton = value.BotonInterno
                Else
                    btnCancelButton = Nothing
                    MyBase.CancelButton = Nothing
                End If
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Persistencia() As clsPersistente Implements IPersistente.Persistencia
            Get
                If mPersistente Is Nothing Then
                    ' Created on first access. FormClosing checks the field directly so that
                    ' closing a form that never used persistence does not create one.
                    mPersistente = New clsPersistente(Me)
                End If
                Return mPersistente
            End Get
        End Property

        ' Métodos públicos
        Public Overridable Sub AplicarConfig(ByVal config As System.Xml.XmlDocument) Implements IPersistente.AplicarConfig
            Dim xmlConfig As New XMLConfig(config)
            Dim valor1, valor2 As Integer

            ' A manual start position makes the form use the saved Location instead of the
            ' centring set in the constructor.
            Me.StartPosition = FormStartPosition.Manual

            ' Only a stored Maximized value maximizes the window. Any other value, including a
            ' missing key that defaults to Normal, gives a normal window.
            If xmlConfig.Buscar("WindowState", CInt(FormWindowState.Normal).ToString) = CInt(FormWindowState.Maximized).ToString Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If

            valor1 = xmlConfig.Buscar("Location.X", "0")
            valor2 = xmlConfig.Buscar("Location.Y", "0")
            Me.Location = New Point(valor1, valor2)

            Dim monitor As Screen = DameMonitorActivo()
            ' Missing size keys default to the full bounds of the monitor under the mouse cursor.
            valor1 = xmlConfig.Buscar("Size.Width", monitor.Bounds.Width.ToString)
            valor2 = xmlConfig.Buscar("Size.Height", monitor.Bounds.Height.ToString)
            Me.Size = New Size(valor1, valor2)
        End Sub

        Public Overridable Function Modificado(ByVal config As System.Xml.XmlDocument) As Boolean Implements IPersistente.Modificado
            Dim xmlConfig As New XMLConfig(config)
            Dim misBounds As Rectangle
            ' When the window is maximized or minimized, the values come from RestoreBounds, so
            ' the compared size is the normal-window size, not the screen-filling one.
            If Me.WindowState = FormWindowState.Normal Then
                misBounds = New Rectangle(Me.Location, Me.Size)
            Else
                misBounds = Me.RestoreBounds
            End If

            Return ( _
                xmlConfig.Modificado("WindowState", CInt(Me.WindowState).ToString) OrElse _
                xmlConfig.Modificado("Location.X", misBounds.X.ToString) OrElse _
                xmlConfig.Modificado("Location.Y", misBounds.Y.ToString) OrElse _
                xmlConfig.Modificado("Size.Height", misBounds.Height.ToString) OrElse _
                xmlConfig.Modificado("Size.Width", misBounds.Width.ToString))
        End Function

        Public Overridable Function ObtenerConfig() As System.Xml.XmlDocument Implements IPersistente.ObtenerConfig
            Dim xmlConfig As New XMLConfig
            Dim misBounds As Rectangle
            If Me.WindowState = FormWindowState.Normal Then
                misBounds = New Rectangle(Me.Location, Me.Size)
            Else
                misBounds = Me.RestoreBounds
            End If

            xmlConfig.Insertar("Location.X", misBounds.X.ToString)
            xmlConfig.Insertar("Location.Y", misBounds.Y.ToString)
            xmlConfig.Insertar("Size.Height", misBounds.Height.ToString)
            xmlConfig.Insertar("Size.Width", misBounds.Width.ToString)
            ' A minimized window is stored as Maximized, so a form closed while minimized reopens
            ' maximized rather than minimized.
            If Me.WindowState = FormWindowState.Minimized Then
                xmlConfig.Insertar("WindowState", CInt(FormWindowState.Maximized).ToString)
            Else
                xmlConfig.Insertar("WindowState", CInt(Me.WindowState).ToString)
            End If

            Return xmlConfig.DocumentoXML
        End Function

        ' Métodos privados
        Private Sub Formulario_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
            Try
                ' Guardamos toda la configuracion
                If Not mPersistente Is Nothing AndAlso Not Me.Persistencia.AgentePersistencia Is Nothing Then
                    Me.Persistencia.Guardar()
                End If

                ' Raised after the save, so a handler that sets e.Cancel stops the close but the
                ' configuration has already been stored.
                RaiseEvent Cerrando(Me, e)
            Catch ex As Exception
                ' An exception from the save or from a Cerrando handler is shown to the user. By
                ' itself it does not cancel the close.
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            Finally
                ' Only a close that goes ahead removes the form from OpenForms. A cancelled close
                ' leaves it registered.
                If Not e.Cancel Then QuitarFormulario(Me)
            End Try
        End Sub

        Private Sub Formulario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Registering on Load lets AñadirFormulario move the form before it is first shown.
            AñadirFormulario(Me)
        End Sub

        Private Sub Formulario_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        End Sub

        Private Sub Formulario_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
            ' Only normal windows outside the designer are clamped, to the monitor under the
            ' cursor. On a 1920-pixel-wide monitor, a width of 2000, or a negative width, becomes
            ' 1920.
            If Me.WindowState = FormWindowState.Normal AndAlso Not Me.DesignMode Then
                Dim dim_monitor As Screen = DameMonitorActivo()

                If Me.Width > dim_monitor.Bounds.Width OrElse Me.Width < 0 Then
                    Me.Width = dim_monitor.Bounds.Width
                End If
                If Me.Height > dim_monitor.Bounds.Height OrElse Me.Height < 0 Then
                    Me.Height = dim_monitor.Bounds.Height
                End If
            End If
        End Sub

        Private Sub Formulario_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
            If e.KeyCode = Keys.F1 Then
                FuncMostrarAyuda()
            End If
        End Sub

        Protected Friend Sub CargarPersistencia(ByVal agente As IAgentePersistencia)
            ' Layout is suspended so the size and location applied while loading do not each
            ' trigger a layout pass.
            Me.SuspendLayout()

            Me.Persistencia.Cargar(agente)

            Me.ResumeLayout()
        End Sub

        Friend Sub FuncMostrarAyuda()
            Dim cur As Cursor = Me.Cursor

            Try
                ' The previous cursor is kept and restored in Finally, so a failing help handler
                ' does not leave the wait cursor on.
                Me.Cursor = Cursors.WaitCursor
                RaiseEvent MostrarAyuda(Me, New System.EventArgs)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            Finally
                Me.Cursor = cur
            End Try
        End Sub

        Private Function DameMonitorActivo() As Screen
            ' Uses the mouse position, so the result is the monitor under the cursor, which may
            ' differ from the one showing the form.
            Return Screen.FromPoint(Cursor.Position)
        End Function

        ' Métodos compartidos
        Friend Shared Sub AñadirFormulario(ByVal frmNuevo As Formulario)
            If OpenForms Is Nothing Then _
                OpenForms = New List(Of Formulario)

            ' Across all open forms with the new form's Name, fLoc collects the largest X and the
            ' largest Y separately. Matches at (100,80) and (160,50) give (160,80), and the offset
            ' then places the new form at (190,110). A Point of (0,0) counts as empty, so a match
            ' at exactly the origin is treated as no match.
            Dim fLoc As Point = Nothing
            For Each frm As Formulario In OpenForms
                With frmNuevo
                    If frm.Name = .Name Then
                        If fLoc.IsEmpty Then
                            fLoc = frm.Location
                        Else
                            fLoc = New Point(Math.Max(fLoc.X, frm.Location.X), Math.Max(fLoc.Y, frm.Location.Y))
                        End If
                    End If
                End With
            Next

            If Not fLoc.IsEmpty Then
                fLoc.Offset(30, 30)
                frmNuevo.Location = fLoc
            End If

            ' Added even if already present. QuitarFormulario removes one occurrence per call.
            OpenForms.Add(frmNuevo)
        End Sub

        Friend Shared Sub QuitarFormulario(ByVal frmViejo As Formulario)
            If Not OpenForms Is Nothing Then _
                If OpenForms.Contains(frmViejo) Then _
                    OpenForms.Remove(frmViejo)
        End Sub
    End Class
End Namespace
