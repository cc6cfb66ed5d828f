Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.TextBoxes


Namespace GestorMensajes
''' <summary>
''' Formulario de visualización de mensajes de información, advertencia o error
''' </summary>
''' <remarks>
''' Formulario estándar Gestor de mensajes para la visualización de mensajes de información, 
''' advertencia o error en toda la aplicación.Proporciona funciones de clase para
''' mostrar este tipo de mensajes que albergan soporte para localización y detalle
''' de errores.
''' @since 1.0
''' </remarks>
Public NotInheritable Class Mensaje
    Inherits Formulario.Formulario

#Region "Campos"
    ''' <summary>
    ''' Only the main label text is cut to this length. The details box and the fallback system box
    ''' get the full text.
    ''' </summary>
    Private Const KLimiteLongitud As Integer = 2500
    ''' <summary>
    ''' Minimum height of the top panel, used even for one-line messages.
    ''' </summary>
    Private Const KAlturaInicialPanelSuperior As Integer = 62
#End Region

#Region "Tipos"
    ''' <summary>
    ''' Tipos de respuestas posibles a mostrar en pantalla
    ''' </summary>
    Public Enum Respuesta
        ''' <summary>
        ''' OK / Sí
        ''' </summary>
        Si = 0

        ''' <summary>
        '''  No
        ''' </summary>
        No = 1

        ''' <summary>
        ''' Cancelar
        ''' </summary>
        Cancelar = 2

        ' Otros nombres de las mismas respuestas.
        Sí = Si
        SiAceptar = Si
        Yes = Si
        Afirmativo = Si
        NoCancelar = No
        Negativo = No
        Reintentar = Cancelar
        Cancel = Cancelar
    End Enum
    ''' <summary>
    ''' Botones de una pregunta
    ''' </summary>
    Public Enum Botones
        SiNo
    End Enum
    ''' <summary>
    ''' Tipos de mensajes
    ''' </summary>
    Private Enum TipoMensaje
        ''' <summary>
        ''' Mensaje de error
        ''' </summary>
        MnsError

        ''' <summary>
        ''' Mensaje de pregunta
        ''' </summary>
        MnsPregunta

        ''' <summary>
        ''' Mensaje de exclamación
        ''' </summary>
        MnsExclamacion

        ''' <summary>
        ''' Mensaje de informacion
        ''' </summary>
        MnsInformacion
    End Enum
#End Region

#Region "Métodos públicos"
    ''' <summary>
    ''' Muestra un mensaje de error sobre la aplicación
    ''' </summary>
    ''' <param name="texto">Texto de la excepcion</param>
    ''' <param name="ex">Referencia a la excepcion generada. Puede tomar valor nulo.</param>
    ''' <param name="titulo">Título del mensaje</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <remarks></remarks>
    Public Shared Sub MostrarError(ByVal texto As String, ByVal ex As Exception, ByVal titulo As String, ByVal propietario As IWin32Window)
        Dim fmsg As Mensaje

        'En caso de que se especifique una excepcion de tipo ApplicationException
        'se va a mostrar simplemente un mensaje de aviso
        If TypeOf (ex) Is System.ApplicationException Then
            Mensaje.MostrarExclamacion(texto, titulo, propietario)
            Return
        End If

        fmsg = New Mensaje()

        'Comprobamos el título del cuadro. En caso de estar sin titulo, se
        'tomará el del formulario propietario o se mostrara uno por defecto.
        If titulo = "" Then
            If TypeOf (propietario) Is Form Then
                titulo = CType(propietario, Form).Text
            Else
                titulo = My.Resources.InfoMensajeError
            End If
        End If

        'Establecemos el titulo del Formulario, el texto principal
        fmsg.Text = titulo
        ' Order matters here. The text goes in before VisualizarControles, which sizes the form
        ' from lblTexto. CargarDetalles runs after it, since VisualizarControles shows chkDetalles
        ' for errors and only CargarDetalles hides it again when there is no exception.
        fmsg.EstablecerTextoMensaje(texto)

        'Determinamos que controles se visualizarán y su estado inicial
        fmsg.VisualizarControles(TipoMensaje.MnsError, False)

        'Cargamos el contenido de la Traza de ex (tipo, mensaje y origen)
        fmsg.CargarDetalles(ex)

        'Tratamos de visualizar el mensaje de error, en caso de que se produzca
        'una excepcion, la atacamos y mostramos el mensaje por defecto.
        Try
            ' Without an owner the dialog is centred on screen. With one, it is modal to that
            ' window.
            If propietario Is Nothing Then
                fmsg.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                fmsg.ShowDialog()
            Else
                fmsg.ShowDialog(propietario)
            End If
            ' A form shown with ShowDialog is not disposed by closing it, so it is released here.
            If Not fmsg Is Nothing Then
                fmsg.Dispose()
            End If
            fmsg = Nothing

            ' Reached only when the dialog showed without throwing.
            Util.RefrescarPropietario(propietario)

        Catch errMsg As System.Exception
            ' The fallback shows only the text and title. Exception details are not available
            ' here.
            MessageBox.Show(texto, titulo, MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Muestra un mensaje de error
    ''' </summary>
    ''' <param name="texto">Texto a mostrar</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <remarks></remarks>
    Public Shared Sub MostrarError(ByVal texto As String, ByVal propietario As IWin32Window)
        ' The empty title lets the owner's caption or the default resource apply.
        MostrarError(texto, Nothing, "", propietario)
    End Sub
    ''' <summary>
    ''' Muestra un mensaje de error asignando el mensaje de la excepción a la propiedad Text
    ''' </summary>
    ''' <param name="ex">Excepción</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <remarks></remarks>
    Public Shared Sub MostrarError(ByVal ex As Exception, ByVal propietario As IWin32Window)

        ' A null exception gives empty text and no details checkbox. Otherwise its message is both
        ' the main text and the first details line.
        If ex Is Nothing Then
            MostrarError("", ex, propietario)
        Else
            MostrarError(ex.Message, ex, propietario)
        End If

    End Sub
    ''' <summary>
    ''' Muestra un mensaje de error
    ''' </summary>
    ''' <param name="texto">Texto del mensaje</param>
    ''' <param name="ex">Excepción</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <remarks></remarks>
    Public Shared Sub MostrarError(ByVal texto As String, ByVal ex As Exception, ByVal propietario As IWin32Window)
        MostrarError(texto, ex, "", propietario)
    End Sub
    ''' <summary>
    ''' Muestra un mensaje de información
    ''' </summary>
    ''' <param name="texto">Texto principal del mensaje</param>
    ''' <param name="titulo">Título del mensaje</param>
    ''' <param name="propietario">Propietatio del cuadro de diálogo</param>
    ''' <remarks></remarks>
    Public Shared Sub MostrarInformacion(ByVal texto As String, ByVal titulo As String, ByVal propietario As IWin32Window)
        Dim fmsg As Mensaje

        fmsg = New Mensaje()

        'Comprobamos el título del cuadro. En caso de estar sin titulo, se
        'tomará el del formulario propietario o se mostrara uno por defecto.
        If titulo = "" Then
            If TypeOf (propietario) Is Form Then
                titulo = CType(propietario, Form).Text
            Else
                titulo = My.Resources.InfoMensajeInformacion
            End If
        End If

        'Establecemos el titulo del Formulario, el texto principal
        fmsg.Text = titulo
        fmsg.EstablecerTextoMensaje(texto)

        'Determinamos que controles se visualizarán y su estado inicial
        fmsg.VisualizarControles(TipoMensaje.MnsInformacion, False)

        'Tratamos de visualizar el mensaje de información, en caso de que se 
        'produzca una excepcion, la atacamos y mostramos el mensaje por defecto.
        Try
            If propietario Is Nothing Then
                fmsg.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                fmsg.ShowDialog()
            Else
                fmsg.ShowDialog(propietario)
            End If
            If Not fmsg Is Nothing Then
                fmsg.Dispose()
            End If
            fmsg = Nothing

            Util.RefrescarPropietario(propietario)

        Catch errMsg As System.Exception
            MessageBox.Show(texto, titulo, MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End Try

    End Sub
    ''' <summary>
    ''' Muestra un mensaje de información
    ''' </summary>
    ''' <param name="texto">Texto principal del mensaje</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <remarks></remarks>
    Public Shared Sub MostrarInformacion(ByVal texto As String, ByVal propietario As IWin32Window)
        MostrarInformacion(texto, "", propietario)
    End Sub
    ''' <summary>
    ''' Muestra un mensaje de exclamación
    ''' </summary>
    ''' <param name="texto">Texto principal del mensaje</param>
    ''' <param name="titulo">Titulo del cuadro de diálogo.</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <remarks></remarks>
    Public Shared Sub MostrarExclamacion(ByVal texto As String, ByVal titulo As String, ByVal propietario As IWin32Window)
        Dim fmsg As Mensaje

        fmsg = New Mensaje()

        'Comprobamos el título del cuadro. En caso de estar sin titulo, se
        'tomará el del formulario propietario o se mostrara uno por defecto.
        If titulo = "" Then
            If TypeOf (propietario) Is Form Then
                titulo = CType(propietario, Form).Text
            Else
                titulo = My.Resources.InfoMensajeAtencion
            End If
        End If

        'Establecemos el titulo del Formulario, el texto principal
        fmsg.Text = titulo
        fmsg.EstablecerTextoMensaje(texto)

        'Determinamos que controles se visualizarán y su estado inicial
        fmsg.VisualizarControles(TipoMensaje.MnsExclamacion, False)

        'Tratamos de visualizar el mensaje de exclamación, en caso de que se 
        'produzca una excepcion, la atacamos y mostramos el mensaje por defecto.
        Try
            If propietario Is Nothing Then
                fmsg.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                fmsg.ShowDialog()
            Else
                fmsg.ShowDialog(propietario)
            End If
            If Not fmsg Is Nothing Then
                fmsg.Dispose()
            End If
            fmsg = Nothing

            Util.RefrescarPropietario(propietario)

        Catch errMsg As System.Exception
            MessageBox.Show(texto, titulo, MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Muestra un mensaje de exclamación
    ''' </summary>
    ''' <param name="texto">Texto principal del mensaje</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <remarks></remarks>
    Public Shared Sub MostrarExclamacion(ByVal texto As String, ByVal propietario As IWin32Window)
        ' Passes the resource title instead of "", so the owner's caption is never used here,
        ' unlike the short MostrarInformacion and MostrarError overloads.
        MostrarExclamacion(texto, My.Resources.InfoMensajeAtencion, propietario)
    End Sub
    ''' <summary>
    ''' Muestra un mensaje de pregunta
    ''' </summary>
    ''' <param name="texto">texto principal del mensaje</param>
    ''' <param name="titulo">Titulo de la ventana</param>
    ''' <param name="respuestaPorDefecto">Posición inicial del foco</param>
    ''' <param name="mostrarCancelar">Indica si se desea mostrar un botón de cancelar</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <returns>Enumerado de respuestas posibles en cada botón de la ventana</returns>
    ''' <remarks>
    ''' Si a la función se le pasa un NULL como propietario entonces el mensaje 
    ''' se muestra centrado en la pantalla.
    ''' </remarks>
    Public Shared Function MostrarPregunta(ByVal texto As String, ByVal titulo As String, ByVal respuestaPorDefecto As Respuesta, ByVal mostrarCancelar As Boolean, ByVal propietario As IWin32Window) As Respuesta
        Dim s As Respuesta
        Dim resDlg As DialogResult
        Dim fmsg As Mensaje

        fmsg = New Mensaje()

        ' Only the question dialog sets DeshabilitarCruz.
        fmsg.DeshabilitarCruz = True

        'Comprobamos el título del cuadro. En caso de estar sin titulo, se
        'tomará el del formulario propietario o se mostrará uno por defecto.
        If titulo = "" Then
            If TypeOf (propietario) Is Form Then
                titulo = CType(propietario, Form).Text
            Else
                titulo = My.Resources.InfoMensajePregunta
            End If
        End If

        'Establecemos el titulo del Formulario, el texto principal
        fmsg.Text = titulo
        fmsg.EstablecerTextoMensaje(texto)
        'Determinamos que controles se visualizarán y su estado inicial
        fmsg.VisualizarControles(TipoMensaje.MnsPregunta, mostrarCancelar)
        'Establecemos el foco un control concreto
        fmsg.SeleccionarRespuesta(respuestaPorDefecto)

        'Tratamos de visualizar el mensaje de pregunta, en caso de que se produzca
        'una excepción, la atacamos y mostramos el mensaje por defecto.
        Try
            If propietario Is Nothing Then
                fmsg.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                resDlg = fmsg.ShowDialog()
            Else
                resDlg = fmsg.ShowDialog(propietario)
            End If
            If Not fmsg Is Nothing Then
                fmsg.Dispose()
            End If
            fmsg = Nothing

            Util.RefrescarPropietario(propietario)

        Catch ex As System.Exception
            Dim btns As MessageBoxButtons
            Dim defBtn As MessageBoxDefaultButton

            ' Mirrors the custom dialog: Cancel only when mostrarCancelar is set.
            If mostrarCancelar Then
                btns = MessageBoxButtons.YesNoCancel
            Else
                btns = MessageBoxButtons.YesNo
            End If

            ' Default button positions follow the Yes, No, Cancel order of the system box.
            If respuestaPorDefecto = Respuesta.Si Then
                defBtn = MessageBoxDefaultButton.Button1
            ElseIf respuestaPorDefecto = Respuesta.No Then
                defBtn = MessageBoxDefaultButton.Button2
            Else
                defBtn = MessageBoxDefaultButton.Button3
            End If

            resDlg = MessageBox.Show(texto, titulo, btns, _
                                     MessageBoxIcon.Question, defBtn)

        Finally
            ' Runs on both the custom and the fallback path. Anything other than Yes or No becomes
            ' Cancelar, including the default None left in resDlg and Cancel from closing the
            ' window.
            Select Case resDlg
                Case DialogResult.Yes
                    s = Respuesta.Si
                Case DialogResult.No
                    s = Respuesta.No
                Case DialogResult.Cancel
                    s = Respuesta.Cancelar
                Case Else
                    s = Respuesta.Cancelar
            End Select
        End Try

        Return s

    End Function
    ''' <summary>
    ''' Muestra un mensaje de pregunta
    ''' </summary>
    ''' <param name="texto">Texto del mensaje</param>
    ''' <param name="respuestaPorDefecto">Con qué botón desearía que se quedara 
    ''' inicialmente el enfoque</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <returns>Enumerado de respuestas posibles en cada botón de la ventana</returns>
    ''' <remarks></remarks>
    Public Shared Function MostrarPregunta(ByVal texto As String, ByVal respuestaPorDefecto As Respuesta, ByVal propietario As IWin32Window) As Respuesta
        ' The short overloads use the resource question title and never show Cancelar.
        Return MostrarPregunta(texto, _
                               My.Resources.InfoMensajePregunta, _
                               respuestaPorDefecto, _
                               False, _
                               propietario)
    End Function
    ''' <summary>
    ''' Muestra un mensaje de pregunta
    ''' </summary>
    ''' <param name="texto">Texto del mensaje</param>
    ''' <param name="titulo">Titulo del cuadro de texto</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <returns>Enumerado de respuestas posibles en cada botón de la ventana</returns>
    ''' <remarks></remarks>
    Public Shared Function MostrarPregunta(ByVal texto As String, ByVal titulo As String, ByVal propietario As IWin32Window) As Respuesta
        ' No is the default answer.
        Return MostrarPregunta(texto, titulo, Respuesta.No, False, propietario)
    End Function
    ''' <summary>
    ''' Muestra un mensaje de pregunta
    ''' </summary>
    ''' <param name="texto">Texto del mensaje</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    ''' <returns>Enumerado de respuestas posibles en cada botón de la ventana</returns>
    ''' <remarks></remarks>
    Public Shared Function MostrarPregunta(ByVal texto As String, ByVal propietario As IWin32Window) As Respuesta
        ' Resource title, default No, no Cancelar.
        Return MostrarPregunta(texto, Respuesta.No, propietario)
    End Function
    ''' <summary>
    ''' Muestra un mensaje de pregunta con los botones indicados
    ''' </summary>
    ''' <param name="texto">Texto del mensaje</param>
    ''' <param name="titulo">Titulo del cuadro de texto</param>
    ''' <param name="botones">Botones de la pregunta (Sí y No)</param>
    ''' <param name="mostrarCancelar">Indica si se desea mostrar un botón de cancelar</param>
    ''' <param name="propietario">Propietario del mensaje</param>
    Public Shared Function MostrarPregunta(ByVal texto As String, ByVal titulo As String, ByVal botones As Botones, ByVal mostrarCancelar As Boolean, ByVal propietario As IWin32Window) As Respuesta
        Return MostrarPregunta(texto, titulo, Respuesta.No, mostrarCancelar, propietario)
    End Function
#End Region

#Region "Métodos privados"
    ''' <summary>
    ''' Define el texto a mostrar en la ventana con una longitud máxima de 2500 caracteres
    ''' </summary>
    ''' <param name="valor">El texto a mostrar</param>
    ''' <remarks></remarks>
    Private Sub EstablecerTextoMensaje(ByVal valor As String)

        ' Example: a 3000-character text shows its first 2500 characters.
        If valor.Length > KLimiteLongitud Then
            valor = valor.Substring(0, KLimiteLongitud)
        End If
        lblTexto.Text = valor

    End Sub
    ''' <summary>
    ''' Carga los detalles de la excepción para su visualizacion en el 
    ''' mensaje
    ''' </summary>
    ''' <param name="ex">Excepción a analizar</param>
    ''' <remarks>Usado realmente para establecer el contenido del cuadro de texto
    ''' de detalles de error</remarks>
    Private Sub CargarDetalles(ByVal ex As System.Exception)

        ' Lists the chain outer to inner for type and message, then the stack traces innermost
        ' first. For A wrapping B the result is "A: msgA", "B: msgB", stack of B, stack of A. A
        ' null exception only hides chkDetalles, and the recursion never passes null. Text is
        ' appended, so it is called once per new dialog.
        If ex Is Nothing Then
            chkDetalles.Visible = False
            Return
        End If

        txtDetalles.Text += ex.GetType.Name & ": " & ex.Message & vbCrLf
        If Not (ex.InnerException Is Nothing) Then
            CargarDetalles(ex.InnerException)
        End If
        ' An exception that was never thrown has no stack trace, so this adds only a line break.
        txtDetalles.Text += ex.StackTrace & vbCrLf
    End Sub
    ''' <summary>
    ''' Selecciona de forma inicial un botón que debe mostrarse en pantalla
    ''' </summary>
    ''' <param name="tipo">La respuesta que debería tomar el foco</param>
    ''' <remarks></remarks>
    Private Sub SeleccionarRespuesta(ByVal tipo As Respuesta)

        ' Only Si gets its own focus. Both No and Cancelar put the initial focus on cmdNo.
        If tipo = Respuesta.Si Then
            cmdSi.Select()
        Else
            cmdNo.Select()
        End If

    End Sub
    ''' <summary>
    ''' Visualiza los elementos acorde al tipo de mensaje que se desea composar
    ''' </summary>
    ''' <param name="tipo">Tipo de mensaje que se desea mostrar</param>
    ''' <param name="bMostrarCancelar">Opcional, en los mensajes de pregunta se puede
    ''' optar o no por la visualización de un botón de cacelar</param>
    ''' <remarks></remarks>
    Private Sub VisualizarControles(ByVal tipo As TipoMensaje, Optional ByVal bMostrarCancelar As Boolean = False)

        'Inicialmente se oculta el detalle para ir visualizando sólo los controles precisos
        txtDetalles.Visible = False
        ' Computed while txtDetalles is hidden. The width is the label's right edge plus a 75 px
        ' margin, e.g. Left 60 and Width 300 give 435. SituarControles may widen it further.
        Me.Height = ObtenerNuevaAltura()
        Me.Width = lblTexto.Left + lblTexto.Width + 75


        Select Case tipo
            Case TipoMensaje.MnsError
                'Configuramos un mensaje de error
                PicMensaje.Image = My.Resources.MensajeError.ToBitmap()
                ' Errors show Aceptar plus the details checkbox, which takes the initial focus.
                cmdAceptar.Visible = True
                cmdSi.Visible = False
                cmdNo.Visible = False
                cmdCancelar.Visible = False
                chkDetalles.Visible = True

                'Situamos el foco de inicio
                chkDetalles.Select()

            Case TipoMensaje.MnsExclamacion
                'Configuramos un mensaje de excelmación
                PicMensaje.Image = My.Resources.MensajeExclamacion.ToBitmap()
                cmdAceptar.Visible = True
                cmdSi.Visible = False
                cmdNo.Visible = False
                cmdCancelar.Visible = False
                chkDetalles.Visible = False

                'Situamos el foco de inicio
                cmdAceptar.Select()

            Case TipoMensaje.MnsInformacion
                'Configuramos un mensaje de información
                PicMensaje.Image = My.Resources.MensajeInformacion.ToBitmap()
                cmdAceptar.Visible = True
                cmdSi.Visible = False
                cmdNo.Visible = False
                cmdCancelar.Visible = False
                chkDetalles.Visible = False

                'Situamos el foco de inicio
                cmdAceptar.Select()

            Case TipoMensaje.MnsPregunta
                'Configuramos un mensaje de pregunta
                PicMensaje.Image = My.Resources.MensajePregunta.ToBitmap()
                cmdAceptar.Visible = False
                cmdSi.Visible = True
                cmdNo.Visible = True
                ' Cancelar is visible only on request. Si and No always show.
                cmdCancelar.Visible = bMostrarCancelar
                chkDetalles.Visible = False

        End Select

        ' Must run after the visibility and width are set, since it widens the form and centres
        ' the buttons from Me.Width.
        SituarControles(tipo, bMostrarCancelar)
    End Sub
    ''' <summary>
    ''' Calcula la nueva altura en función de las opciones de visualización del detalle y altura de texto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObtenerNuevaAltura() As Integer
        Dim altura As Integer

        altura += ObtenerAlturaSuperior()
        altura += PanelBotones.Height

        If (chkDetalles.Checked) Then
            altura += txtDetalles.Height
        End If

        ' Height includes the title bar and borders while ClientSize does not, so the frame is
        ' added back. Example: top 80 + buttons 40 + frame 30 = 150, or 270 with a 120 px details
        ' box while chkDetalles is checked.
        altura += (Me.Height - Me.ClientSize.Height)

        Return altura
    End Function
    ''' <summary>
    ''' Obtiene la altura recomendada para el panel superior
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObtenerAlturaSuperior() As Integer
        Dim nAltura As Integer

        ' The label bottom sets the top panel height, with 62 as the floor. Example: Top 12 and
        ' Height 30 give 42, so 62 is used. Height 80 gives 92.
        If (lblTexto.Top + lblTexto.Height) > KAlturaInicialPanelSuperior Then
            nAltura = lblTexto.Top + lblTexto.Height
        Else
            nAltura = KAlturaInicialPanelSuperior
        End If

        Return nAltura

    End Function
    ''' <summary>
    ''' Situa cada uno de los controles de forma adecuada para cada tipo de mensaje
    ''' </summary>
    ''' <param name="tipo">Tipo de mensaje</param>
    ''' <param name="bMostrarCancelar">Indica si se quiere mostrar un botón de 
    ''' cancelar</param>
    ''' <remarks></remarks>
    Private Sub SituarControles(ByVal tipo As TipoMensaje, ByVal bMostrarCancelar As Boolean)
        Select Case tipo
            Case TipoMensaje.MnsError
                'Ancho mínimo de la ventana
                If Me.Width < (cmdAceptar.Width + (chkDetalles.Width * 2) + 32) Then
                    Me.Width = cmdAceptar.Width + (chkDetalles.Width * 2) + 32
                End If
                'Situamos el botón de aceptar en el centro
                cmdAceptar.Left = CInt(Me.Width / 2) - CInt(cmdAceptar.Width / 2)

            Case TipoMensaje.MnsExclamacion, TipoMensaje.MnsInformacion
                'Ancho mínimo de la ventana
                If Me.Width < (cmdAceptar.Width + 16) Then
                    Me.Width = cmdAceptar.Width + 16
                End If
                cmdAceptar.Left = CInt(Me.Width / 2) - CInt(cmdAceptar.Width / 2)

            Case TipoMensaje.MnsPregunta
                If Not bMostrarCancelar Then
                    'Ancho mínimo de la ventana
                    If Me.Width < (cmdSi.Width + cmdNo.Width + 24) Then
                        Me.Width = cmdSi.Width + cmdNo.Width + 24
                    End If
                    'Situamos los botones de si y no en el centro
                    cmdNo.Left = CInt(Me.Width / 2) + 4
                    cmdSi.Left = CInt(Me.Width / 2) - cmdSi.Width - 4

                Else
                    'Ancho mínimo de la ventana
                    If Me.Width < (cmdSi.Width + cmdNo.Width + cmdCancelar.Width + 32) Then
                        Me.Width = cmdSi.Width + cmdNo.Width + cmdCancelar.Width + 32
                    End If
                    ' With Cancelar, No is centred and Si and Cancelar sit 8 px to its left and
                    ' right.
                    cmdNo.Left = CInt(Me.Width / 2) - CInt(cmdNo.Width / 2)
                    cmdSi.Left = cmdNo.Left - cmdSi.Width - 8
                    cmdCancelar.Left = cmdNo.Left + cmdNo.Width + 8
                End If
        End Select
    End Sub
#End Region

#Region "Eventos Formulario"
    Private Sub Mensaje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Si no activamos y enfocamos el form explícitamente se pierde el foco
        Activate()
    End Sub
    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSi.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    Private Sub cmdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub chkDetalles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDetalles.Click
        ' ObtenerNuevaAltura reads chkDetalles.Checked, so the height follows the new state. The
        ' form grows before the box is shown and the box is hidden after the form shrinks.
        If chkDetalles.Checked Then
            'Informacion Extendida
            chkDetalles.Text = My.Resources.InfoMensajeDetallesIzq
            Me.Height = ObtenerNuevaAltura()
            txtDetalles.Visible = True

        Else
            'Informacion Reducida
            chkDetalles.Text = My.Resources.InfoMensajeDetallesDer
            Me.Height = ObtenerNuevaAltura()
            txtDetalles.Visible = False
        End If
    End Sub
    Private Sub chkDetalles_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDetalles.VisibleChanged
        ' Lines the checkbox up with the text inside txtDetalles.
        If chkDetalles.Visible Then
            'Alineamos el control con el contenido de txtDetalles
            chkDetalles.Left = txtDetalles.Padding.Left
        End If
    End Sub
    ''' <summary>
    ''' These Leave handlers fire on any loss of focus, not only Tab. They force the cycle Si, No,
    ''' Cancelar (when visible), back to Si.
    ''' </summary>
    Private Sub cmdNo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Leave
        If cmdCancelar.Visible Then
            'Si tenemos este botón visible, estará en el medio
            cmdCancelar.Select()
        Else
            'Si no está visible, entonces no tiene sentido pasar del cmdNo 
            'al cmdSi
            cmdSi.Select()
        End If
    End Sub
    Private Sub cmdSi_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSi.Leave
        'El cmdSi siempre estará a la izquierda
        cmdNo.Select()
    End Sub
    Private Sub cmdCancelar_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Leave
        'El botón está situado a la derecha
        cmdSi.Select()
    End Sub
    ''' <summary>
    ''' lblTexto resizes itself vertically when its text changes, so the form height is recomputed.
    ''' This width has no 75 px margin, but VisualizarControles runs later and sets it again.
    ''' </summary>
    Private Sub lblTexto_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTexto.SizeChanged
        'Se ha cambiado el texto para ampliar la altura
        Me.Height = ObtenerNuevaAltura()
        Me.Width = lblTexto.Left + lblTexto.Width
    End Sub

    ''' <summary>
    ''' Arrow keys move through tab-stop controls with wrap-around: Right and Down go forward, Left
    ''' and Up go back. The Leave handlers can then redirect the focus.
    ''' </summary>
    Private Sub frm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If (e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Down) Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        ElseIf (e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Up) Then
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
        End If
    End Sub
#End Region

End Class
End Namespace
