Namespace RejillaDetalle
''' <summary>
'''  Ventana para la modificación o inserción de una fila del panel detalle.
''' </summary>
''' <remarks>
''' </remarks>
Friend NotInheritable Class FormDetalle
    Inherits Formulario.Formulario

#Region "Construcción"
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Me.DeshabilitarCruz = True

    End Sub
#End Region

#Region "Eventos Públicos btnAceptar"
    ''' <summary>
    ''' The dialog closes with OK only when Guardar succeeds; after a failed save it stays open so
    ''' the user can correct the data.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If RejillaGrupo.Guardar Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
#End Region

#Region "Eventos Públicos btnCancelar"
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        'Si es una insercion no se hace nada.
        'Si es una modificacion se hacen las preguntas y el resto.
        Dim resp As Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta = GestorMensajes.Mensaje.Respuesta.No
        ' resp starts as No, so an insertion, or a modification without changes, is discarded
        ' without asking.
        If RejillaGrupo.PanelDetalle.Estado <> Estados.Insercion Then
            If UtilsRjG.HayCambios(Me) Then
                resp = GestorMensajes.Mensaje.MostrarPregunta(My.Resources.PregCancelarModificacion, _
                                                Text, GestorMensajes.Mensaje.Respuesta.No, True, Me)
            End If
        End If
        Select Case resp
            Case GestorMensajes.Mensaje.Respuesta.Si
                ' Answering Si saves through the accept button, so a failed save here also keeps
                ' the dialog open.
                btnAceptar.PerformClick()
            Case GestorMensajes.Mensaje.Respuesta.No
                'Llamar a DesvincularExtendedPropertiesYHandlers porque si el formulario
                'se reabre, se reasignan todos los recursos pero no los elementos del 
                'panel de detalle que ya estaban creados previamente. Por lo tanto, 
                'se produce un conflicto con los recursos viejos que ya no son válidos
                'y las asignaciones duplicadas de algunos elementos. Esta desvinculación
                'evita estos problemas. Ver función FuncionComunResourcesMultiformulario
                'de BehaviorManager para más información.
                UtilsRjG.DesvincularExtendedPropertiesYHandlers(RejillaGrupo)
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            ' Cancelar only dismisses the question and leaves the dialog open with its current
            ' values.
            Case GestorMensajes.Mensaje.Respuesta.Cancelar

        End Select
    End Sub
#End Region

#Region "Eventos Públicos btnTancar"
    ''' <summary>
    ''' This button is only visible in Consulta, where there is nothing to save or discard.
    ''' </summary>
    Private Sub btnTancar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTancar.Click
        Close()
    End Sub
#End Region

#Region "Eventos Públicos cmdSiguiente"

    ''' <summary>
    ''' After each successful save the dialog stays open and is emptied for the next row. Without a
    ''' DialogResult, ShowDialog does not return.
    ''' </summary>
    Private Sub cmdSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSiguiente.Click
        If RejillaGrupo.Guardar Then
            RejillaGrupo.ResetBinding()
            RejillaGrupo.LlenarControles(Nothing)
            RejillaGrupo.SeleccionarPrimerControl()
            'sin dialogresult en la inserción multiple
        End If

    End Sub

#End Region

#Region "Eventos Públicos btnAyuda"
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Help can be requested before RejillaGrupo has been assigned.
        If RejillaGrupo IsNot Nothing Then
            FuncAyuda(RejillaGrupo, False)
        End If
    End Sub
    Private Sub FrmDetalle_MostrarAyuda(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MostrarAyuda
        If RejillaGrupo IsNot Nothing Then
            FuncAyuda(RejillaGrupo, False)
        End If
    End Sub
#End Region

#Region "#Aparece la etiqueta por encima en caso de ModoVisualizacion panel detalle dock grande (Multidocumento)"
    ''' <summary>
    ''' Any control added later would cover the warning label, so the label is brought to the front
    ''' each time.
    ''' </summary>
    Private Sub PanelBotones_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles PanelBotones.ControlAdded
        If lblInfoExclamacion IsNot Nothing Then
            lblInfoExclamacion.BringToFront()
        End If
    End Sub
#End Region

#Region "Propiedades Friend"
    Private mRejillaGrupo As RejillaGrupo
    Friend Property RejillaGrupo() As RejillaGrupo
        Get
            Return mRejillaGrupo
        End Get
        Set(ByVal value As RejillaGrupo)
            ' Nothing gives the detail panel back to its grid. The panel leaves this form, returns
            ' to its own container and goes back to Consulta, and the snapshot picture is removed.
            If value Is Nothing Then
                ' Acaba completando los elementos insertados del panel detalle.
                If mRejillaGrupo IsNot Nothing Then
                    Me.Controls.Remove(mRejillaGrupo.PanelDetalle)
                    ' The snapshot was docked to fill the container, so its size is the space the
                    ' panel had before it was moved here.
                    If mPicBox Is Nothing = False Then mRejillaGrupo.PanelDetalle.Size = mPicBox.Size
                    mRejillaGrupo.SeleccionarPrimerTab()
                    mRejillaGrupo.PanelDetalleContenedor.Controls.Add(mRejillaGrupo.PanelDetalle)
                    mRejillaGrupo.PanelDetalle.SendToBack()
                    mRejillaGrupo.EstablecerEstado(Estados.Consulta)
                    mRejillaGrupo.ResetBinding()
                    If Not mPicBox Is Nothing Then
                        mRejillaGrupo.PanelDetalleContenedor.Controls.Remove(mPicBox)
                        mPicBox.Dispose()
                        mPicBox = Nothing
                    End If
                    mRejillaGrupo = Nothing
                End If
            Else
                ' Se hace la asignación.
                mRejillaGrupo = value

                ' Tamaño mínimo del formulario
                Me.MinimumSize = New Size(Me.Width - Me.ClientSize.Width + value.TamañoPanelDetalleEnDiseño.Width, _
                                          Me.Height - Me.ClientSize.Height + value.TamañoPanelDetalleEnDiseño.Height + PanelBotones.Height)

                ' Se intercambian los elementos
                value.PanelDetalleContenedor.SuspendLayout()

                ' In these modes the container would be empty while the panel is in this form. The
                ' snapshot fills that place, so it must be taken before the panel is moved.
                Select Case value.ModoVisualizacion
                    Case RejillaGrupo.ModoDeVisualizacion.DetalleACapas, RejillaGrupo.ModoDeVisualizacion.SoloDetalle
                        mPicBox = New PictureBox
                        mPicBox.Dock = DockStyle.Fill
                        mPicBox.Size = value.PanelDetalle.Size
                        mPicBox.Image = DameCapturaPantalla(value.PanelDetalle, New Point(0, 0), value.PanelDetalle.Size)
                        value.PanelDetalleContenedor.Controls.Add(mPicBox)
                End Select

                'Por el problema que tiene con las barras de desplazamiento
                Me.Controls.Add(value.PanelDetalle)
                ' A Fill-docked control must be in front of the other docked controls, here
                ' PanelBotones, so it takes only the space they leave.
                value.PanelDetalle.BringToFront()

                'Título
                Me.Text = value.TituloDetalle

                ' Pairs with the SuspendLayout at the start of the swap.
                value.PanelDetalleContenedor.ResumeLayout()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only set while the panel is shown in this form in DetalleACapas or SoloDetalle mode. It is
    ''' Nothing otherwise.
    ''' </summary>
    Private mPicBox As PictureBox
#End Region

#Region "Interface"
    ''' <summary>
    ''' RejillaGrupo must be assigned before calling this. Example header for 3 selected rows: seven
    ''' spaces, the resource text, then " (3)".
    ''' </summary>
    Friend Overloads Function Mostrar(Optional ByVal propietario As IWin32Window = Nothing) As DialogResult
        ' Mensaje de encabezado (muestra si el detalle es multiple)
        If RejillaGrupo.PanelDetalle.Estado = Estados.ModificacionMultiple Then
            lblInfoExclamacion.Visible = True
            lblInfoExclamacion.Text = Space(7) & My.Resources.ModificacionMultiple & _
                                      " (" & (RejillaGrupo.FilasSeleccionadas.Length) & ")"
        Else
            lblInfoExclamacion.Visible = False
        End If

        'Para la inserción multiple
        cmdSiguiente.Visible = (RejillaGrupo.PanelDetalle.Estado = Estados.Insercion) AndAlso RejillaGrupo.PermitirInsercionMultiple

        'Para la gestion de botones en modo consulta
        If RejillaGrupo.PanelDetalle.Estado = Estados.Consulta Then
            ' Aceptar and Cancelar are always shown together and never along with Cerrar.
            btnAceptar.Visible = False
            btnCancelar.Visible = False
            btnTancar.Visible = True
        Else
            btnAceptar.Visible = True
            btnCancelar.Visible = True
            btnTancar.Visible = False
        End If

        ' Se le dá un valor correcto al tamaño del form (por el tema del multidocumento)
        If Persistencia.UltimaConfig Is Nothing Then
            ' This only happens without a saved configuration. Example: a 400x300 design panel and
            ' a 41-pixel button panel give a 400x341 client area.
            Me.ClientSize = New Size(RejillaGrupo.TamañoPanelDetalleEnDiseño.Width, RejillaGrupo.TamañoPanelDetalleEnDiseño.Height + PanelBotones.Height)
        End If

        RejillaGrupo.SeleccionarPrimerTab()
        RejillaGrupo.SeleccionarPrimerControl()

        ' Imagen del formulario
        Select Case RejillaGrupo.PanelDetalle.Estado
            Case Estados.Consulta
                Me.Icon = My.Resources.BotonConsultar
            Case Estados.Insercion
                Me.Icon = My.Resources.BotonInsertar
            Case Estados.Modificacion, Estados.ModificacionMultiple
                Me.Icon = My.Resources.BotonModificar
        End Select

        ' mostrar formulario
        Dim res As DialogResult
        ' Closing without an explicit DialogResult, as Cerrar does, makes ShowDialog return
        ' Cancel.
        res = ShowDialog(propietario)

        Return res
    End Function
#End Region

End Class
End Namespace
