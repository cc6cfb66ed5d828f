Imports System.Threading
Imports RalvaRia.Util
Partial Class frmProgreso
    Const kMaximoProgress As Integer = 100

    Private KColorConValorMaximo As Color = SystemColors.Highlight
    Private kColorSinValorMaximo As Color = Color.LightGray
    Private _horacomienzoprogreso As DateTime  'Para saber cuanto tiempo ha pasado desde el comienzo del progreso
    Private _textoprogresogeneral As String
    Private _progresofinalizado As Boolean = False
    Private _activardebug As Boolean
    Private _Proceso As eProceso
    Private Const CP_NOCLOSE_BUTTON As Integer = &H200
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Send mode. _esenviotramite makes the first Paint start EnviarTramite with these fields.
    ''' </summary>
    Public Sub New(CodigoAplicacion As String, Id_Tramite As String, CodAccesoNif As String, TipoRegistro As String, CodigoRegistro As String, RutaZip As String, NumeroDocumento As String, FechaDocumento As String,
                   NombreConfirmado As String, ApellidosConfirmados As String, CorreoElectronicoConfirmado As String)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Me._esenviotramite = True
        Me._codigoaplicacion = CodigoAplicacion
        Me._id_tramite = Id_Tramite
        Me._codaccesonif = CodAccesoNif
        Me._tiporegistro = TipoRegistro
        Me._codigoregistro = CodigoRegistro
        Me._rutazip = RutaZip
        Me._numerodocumento = NumeroDocumento
        Me._fechadocumento = FechaDocumento
        Me._nombreconfirmado = NombreConfirmado
        Me._apellidosconfirmados = ApellidosConfirmados
        Me._correoelectronicoconfirmado = CorreoElectronicoConfirmado
    End Sub
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim MyCp As CreateParams = MyBase.CreateParams

            ' &H200 is the Win32 CS_NOCLOSE class style. The title bar close is disabled, so
            ' cancelling goes through btnCancelar.
            MyCp.ClassStyle = MyCp.ClassStyle Or CP_NOCLOSE_BUTTON ' Deshabilita el botón X (Cerrar)
            Return MyCp
        End Get
    End Property

    ''' <summary>
    ''' Cancelling raises two flags. During the upload, the next UpdateUploadProgressUI call returns
    ''' False. While waiting for the response, Timer2_Tick turns the second flag into a token
    ''' cancellation.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me._Proceso.Cancelado = True

        'Se ha convertido el proceso en cancelable
        Me._enviotramitecancelado = True

    End Sub
    ''' <summary>
    ''' This is a value type. Updates must go through Me._Proceso, because changes to a copied local
    ''' would be lost.
    ''' </summary>
    Private Structure eProceso
        Public EsPrimeraIteracion As Boolean  'Esta a TRUE cuando se ha creado el proceso
        Public Finalizado As Boolean    'Si esta a TRUE el proceso ha terminado
        Public Cancelado As Boolean
        Public TieneValorMaximo As Boolean  'Indica si se ha definido un valor máximo del proceso
        Public ValorMaximo As Integer   'Valor máximo del proceso
        Public ValorActual As Integer   'Valor actual 
        Public EsCancelable As Boolean  'Indica si se puede cancelar el programa
        Public SegundosParaCancelable As Integer  'Los segundos que van a pasar desde el inicio del proceso (0 es inmediatomente)
        Public HoraComienzo As Date
        Public SegundosEnEjecucion As Long
        Public Texto As String  'Descripcion que va a tener el tramo
    End Structure


    Public Sub MostrarProgreso()
        Try 'No es un funcion critica si da error

            ' The unlimited-stage timer may have left Maximum at 3, so the bar is reset to 0..100
            ' on the first display of a limited stage.
            If Me._Proceso.EsPrimeraIteracion Then  'es la primera vez que muestra el progreso
                Me._Proceso.EsPrimeraIteracion = False

                If Me._Proceso.TieneValorMaximo Then
                    'Primera vez que muestra para conjuntos con maximo valor
                    ProgressBar.Maximum = kMaximoProgress
                    ProgressBar.Value = 0
                    ProgressBar.ForeColor = KColorConValorMaximo
                End If
            End If
            MostrarDebug()  'Para comprobar los valores maximo y actual que entran en la funcion
            lblProgresoGeneral.Text = _textoprogresogeneral 'texto del progreso general
            lblProgreso.Text = Me._Proceso.Texto    'Texto del progreso de la tarea

            If Me._Proceso.TieneValorMaximo Then
                ' VB's / is floating division, and the assignment to Integer rounds to even.
                ' Example: 1 of 3 gives 33.33, so 33; 2 of 3 gives 66.67, so 67. ValorMaximo is
                ' never zero here, because TieneValorMaximo is only set by
                ' IniciarProcesoConValorMaximo, which replaces values of 0 or less.
                Dim tpc As Integer = kMaximoProgress * (Me._Proceso.ValorActual / Me._Proceso.ValorMaximo)
                If tpc > kMaximoProgress Then tpc = kMaximoProgress
                ' A negative tpc throws on this assignment. The Try catches it, and the bar keeps
                ' its previous value.
                ProgressBar.Value = tpc
                PonTpc()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub MostrarDebug()
        If Not _activardebug Then
            lblDebug.Text = ""
            Return
        End If

        Dim s As String = "Actual " & Me._Proceso.ValorActual & " Máximo " & Me._Proceso.ValorMaximo

        s = s & " Bar Actual " & ProgressBar.Value & " Bar Máximo " & ProgressBar.Maximum
        lblDebug.Text = s
    End Sub

    Private Sub MostrarCancelable()
        If Me._Proceso.EsCancelable Then


            ' A delay of 0 or less shows Cancel at once. Once shown, the button stays visible
            ' while EsCancelable is True.
            If Me._Proceso.SegundosParaCancelable > 0 Then
                If Me._Proceso.SegundosEnEjecucion >= Me._Proceso.SegundosParaCancelable Then
                    If Not btnCancelar.Visible Then
                        btnCancelar.Visible = True
                    End If
                End If
            Else
                If Not btnCancelar.Visible Then
                    btnCancelar.Visible = True
                End If
            End If
        Else
            If btnCancelar.Visible Then
                btnCancelar.Visible = False
            End If
        End If
    End Sub

    Public Sub ActualizarCancelable(EsCancelable As Boolean)
        Me._Proceso.EsCancelable = EsCancelable
    End Sub
    Private Sub PonTpc()
        Try        'Si hay error no es critico        
            If Me._Proceso.TieneValorMaximo Then
                ' This shows the bar's value, not the raw ratio, so it never exceeds 100.
                lblTpc.Text = ProgressBar.Value.ToString & " %"
            Else
                lblTpc.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Property ProcesoCancelado As Boolean
        Get
            Return Me._Proceso.Cancelado
        End Get
        Set(ByVal Value As Boolean)
            Me._Proceso.Cancelado = Value
        End Set
    End Property
    Public Sub IncrementarProceso(ValorIncrementado As Integer)
        Try 'Si da error no es critico
            ' Integer overflow throws in VB. The Try leaves ValorActual unchanged.
            Me._Proceso.ValorActual += ValorIncrementado
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AsignarProceso(ValorActual As Integer)
        Try 'Si da error no es critico
            Me._Proceso.ValorActual = ValorActual
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike FinalizarProceso, this sets _progresofinalizado. The next Timer1 tick then stops the
    ''' timer and hides the remaining-time labels.
    ''' </summary>
    Public Sub FinalizarProgreso()
        Me._Proceso.ValorActual = Me._Proceso.ValorMaximo
        Me._Proceso.Finalizado = True
        Me._progresofinalizado = True
        ' Sleep blocks the calling thread for 1 s. On the UI thread, no timer tick or repaint
        ' happens during it.
        Thread.Sleep(1000)
    End Sub
    Public Sub FinalizarProceso()
        Me._Proceso.ValorActual = Me._Proceso.ValorMaximo
        Me._Proceso.Finalizado = True
        Thread.Sleep(1000)
    End Sub

    Public Sub InicializarProgreso(TextoProgresoGeneral As String, TextoProceso As String, EsCancelable As Boolean, ActivarDebug As Boolean)
        Try 'Si da error no es critico
            _activardebug = ActivarDebug    'Activar para ver los valores maximo y actual que entran en el progress bar
            _horacomienzoprogreso = Now
            _textoprogresogeneral = TextoProgresoGeneral
            _progresofinalizado = False
            lblTiempoTranscurrido.Text = String.Empty
            ProgressBar.Step = 1    'Para los tramos sin valor maximo

            ProgressBar.Maximum = kMaximoProgress   'Como estamos en el bloque general el maximo sera 100


            ProgressBar.Visible = True
            lblTpc.Visible = True
            lblTiempoRestante.Text = String.Empty
            lblTexTiempoRestante.Text = String.Empty
            lblTiempoRestante.Visible = True
            lblTexTiempoRestante.Visible = True
            ' The general block starts with an unlimited stage that can be cancelled at once (0
            ' seconds).
            IniciarProcesoSinValorMaximo(EsCancelable, 0)
            'Inicializar el proceso
            Me._Proceso.Texto = TextoProceso

            'Iniciar el TIMER UNO  que controla la barra de progress qque no tienen valor máximo
            Timer1.Interval = 1000  'Cada segundo
            Timer1.Start()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub IniciarProcesoConValorMaximo(ValorMaximo As Integer, EsCancelable As Boolean, SegundosParaCancelable As Integer)
        Try 'No es crítico

            Me._Proceso.EsPrimeraIteracion = True

            ' 0 or less is replaced by 100, so the division in MostrarProgreso never divides by
            ' zero.
            If ValorMaximo <= 0 Then ValorMaximo = kMaximoProgress
            Me._Proceso.ValorMaximo = ValorMaximo   'valor maximo para esta fase del proceso
            Me._Proceso.HoraComienzo = Now
            Me._Proceso.SegundosEnEjecucion = 0
            Me._Proceso.ValorActual = 0
            Me._Proceso.Finalizado = False
            Me._Proceso.TieneValorMaximo = True
            Me._Proceso.SegundosParaCancelable = SegundosParaCancelable
            PonTpc()    'Pone el Tpc a cero


            Me._Proceso.EsCancelable = EsCancelable
        Catch ex As Exception

        End Try
    End Sub
    Public Sub IniciarProcesoSinValorMaximo(EsCancelable As Boolean, SegundosParaCancelable As Integer)
        Try 'No es crítico

            Me._Proceso.EsPrimeraIteracion = True

            ' This is the bar's cycle length in Timer1_Tick. With Step 1, each 1 s tick shows 0,
            ' 1, 2, 3, then back to 0.
            Me._Proceso.ValorMaximo = 3
            Me._Proceso.HoraComienzo = Now
            Me._Proceso.SegundosEnEjecucion = 0
            Me._Proceso.ValorActual = 0  'Un proceso sin valor maximo se ejecuta ilimitadamente hasta casi 
            Me._Proceso.TieneValorMaximo = False
            Me._Proceso.SegundosParaCancelable = SegundosParaCancelable
            Me._Proceso.Finalizado = False
            PonTpc()    'Pone el Tpc a cero


            Me._Proceso.EsCancelable = EsCancelable
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Cierra el progreso
    ''' </summary>
    Public Sub Finalizar()
        Me.Close()
    End Sub

    Public Sub ActualizarEtiquetaProgreso(TextoProgreso As String)
        Me._Proceso.Texto = TextoProgreso
    End Sub
    Public Sub ActualizarEtiquetaProgresoGeneral(TextoProgresoGeneral As String)
        _textoprogresogeneral = TextoProgresoGeneral
    End Sub
    Public Sub QuitarOpcionCancelar()
        Me._Proceso.EsCancelable = False
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Try         'No es critico si hay error en este tick no hay problema
            'Tiempo en ejecucion
            Me._Proceso.SegundosEnEjecucion = DateDiff(DateInterval.Second, Me._Proceso.HoraComienzo, Now)

            MostrarCancelable()

            'Cambiar lblTiempoEjecucion
            Dim diferencia As TimeSpan = Now.Subtract(_horacomienzoprogreso)
            ' Each field is taken Mod 60, so hours wrap after 59. Example: 3725 s shows 01:02:05,
            ' and 61 h shows as 01 h.
            Dim tiempotranscurrido = String.Format("{0:00}:{1:00}:{2:00}", CInt(Math.Floor(diferencia.TotalHours)) Mod 60, CInt(Math.Floor(diferencia.TotalMinutes)) Mod 60, CInt(Math.Floor(diferencia.TotalSeconds)) Mod 60)
            lblTiempoTranscurrido.Text = tiempotranscurrido
            lblTiempoRestante.Text = String.Empty
            lblTexTiempoRestante.Text = String.Empty    'Inicialmente oculto
            If Not Me._Proceso.TieneValorMaximo And Not Me._Proceso.Finalizado Then
                'Cuando no hay valor maximo la barra se mueve continuamente
                ProgressBar.Maximum = Me._Proceso.ValorMaximo  '3
                ProgressBar.ForeColor = kColorSinValorMaximo
                If ProgressBar.Value = ProgressBar.Maximum Then
                    ProgressBar.Value = 0
                Else
                    ProgressBar.PerformStep()
                End If
                PonTpc()

            End If

            Dim tiempo As TimeSpan
            Dim segundosTranscurridos As Double
            Dim diferenciaencentesimas As Double

            If Me._Proceso.TieneValorMaximo Then
                lblTexTiempoRestante.Text = "Restante"
                If ProgressBar.Value = 0 Then
                    lblTiempoRestante.Text = String.Empty
                    ' Leaving here also skips the Finalizado and _progresofinalizado blocks below
                    ' for this tick.
                    Exit Sub
                Else
                    diferencia = Now.Subtract(Me._Proceso.HoraComienzo)
                    segundosTranscurridos = diferencia.TotalSeconds
                    diferenciaencentesimas = segundosTranscurridos / ProgressBar.Value
                    ' Linear estimate from the current stage's start, not from the overall start.
                    ' Example: 30 s elapsed at 25% is 1.2 s per percent, so 75 * 1.2 = 90 s, shown
                    ' as 00:01:30.
                    tiempo = TimeSpan.FromSeconds((kMaximoProgress - ProgressBar.Value) * diferenciaencentesimas)
                    tiempotranscurrido = String.Format("{0:00}:{1:00}:{2:00}", CInt(Math.Floor(tiempo.TotalHours)) Mod 60, CInt(Math.Floor(tiempo.TotalMinutes)) Mod 60, CInt(Math.Floor(tiempo.TotalSeconds)) Mod 60)

                    lblTiempoRestante.Text = tiempotranscurrido

                End If
            End If
            If Me._Proceso.Finalizado Then
                ProgressBar.ForeColor = KColorConValorMaximo
                ProgressBar.Value = ProgressBar.Maximum
                lblTiempoRestante.Text = String.Empty
                PonTpc()

            End If
            ' Timer1 only stops after FinalizarProgreso. FinalizarProceso alone keeps it ticking.
            If _progresofinalizado Then 'La barra de progreso da sensacion de que ha terminado el progress
                Me.Timer1.Enabled = False
                Me.lblTiempoRestante.Visible = False  'no marea
                Me.lblTexTiempoRestante.Visible = False

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmProgreso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblProgresoGeneral.Text = ""
        lblProgreso.Text = ""
        lblDebug.Text = ""
    End Sub
    Public Function UpdateUploadProgressUI(bytesSent As Long, totalBytes As Long, isCompleted As Boolean, EsPrimerBloque As Boolean) As Boolean
        If totalBytes > 0 Then
            ' Cancellation is only checked when totalBytes > 0. With 0 total bytes, only the
            ' isCompleted block below runs.
            If Me._enviotramitecancelado Then Return False
            If EsPrimerBloque Then
                Me.lblProgreso.Visible = True
                Me.lblProgresoGeneral.Visible = True
                Me.lblTpc.Visible = True
                Me.ProgressBar.Visible = True
                Me.ProgressBar.Maximum = kMaximoProgress
                Me.lblProgresoGeneral.Text = "3/3"

            End If
            ' Example: 524288 of 2097152 bytes gives 25. A value outside 0..100 leaves the bar
            ' unchanged, but the label still shows it.
            Dim porcentajeProgresoEnvio = CInt(CDbl(bytesSent) / CDbl(totalBytes) * kMaximoProgress)
            If porcentajeProgresoEnvio >= 0 AndAlso porcentajeProgresoEnvio <= kMaximoProgress Then
                Me.ProgressBar.Value = porcentajeProgresoEnvio
            End If
            Me.lblProgreso.Text = $"Enviado: {FormatBytes(bytesSent)} / {FormatBytes(totalBytes)}"
            Me.lblTpc.Text = $"{porcentajeProgresoEnvio}%"
            ' Actualizar tiempo transcurrido
            Dim diferencia As TimeSpan = Now.Subtract(_horacomienzoprogreso)
            Dim tiempotranscurrido = String.Format("{0:00}:{1:00}:{2:00}", CInt(Math.Floor(diferencia.TotalHours)) Mod 60, CInt(Math.Floor(diferencia.TotalMinutes)) Mod 60, CInt(Math.Floor(diferencia.TotalSeconds)) Mod 60)
            Me.lblTiempoTranscurrido.Text = tiempotranscurrido
            If diferencia.TotalSeconds >= Configuracion.SegundosTramiteCancelable Then
                Me.btnCancelar.Visible = True
            End If

        End If

        ' Upload finished. The bar switches to a 0..3 cycle driven by timer2, Cancel is hidden,
        ' and the elapsed clock restarts. From here, the button's delay counts from the end of the
        ' upload.
        If isCompleted Then
            Me.lblTpc.Text = ""
            Me.lblProgresoGeneral.Text = ""
            Me.lblProgreso.Text = Idioma.ObtenerMensaje(cIdioma.enumMensajes.ObteniendoRespuestaTramite, Nothing, Nothing, Nothing)

            ' Inicializa y arranca el segundo progress bar para la llamada al servidor
            Me.ProgressBar.Value = 0
            Me.ProgressBar.Maximum = 3
            Me.btnCancelar.Visible = False
            ' Restarted so timer2's elapsed time and Cancel delay measure only the wait for the
            ' response.
            Me._horacomienzoprogreso = Now

            ' Arranca el timer2 para actualizar el progress bar del servidor
            Me.timer2.Interval = 1000
            Me.timer2.Start()
        End If

        Return True
    End Function
    Private Function FormatBytes(bytes As Long) As String
        Dim sizes() As String = {"B", "KB", "MB", "GB", "TB"}
        Dim len As Double = bytes
        Dim order As Integer = 0

        While len >= 1024 AndAlso order < sizes.Length - 1
            order += 1
            len /= 1024
        End While

        ' Example: 1536 gives "1.5 KB". The interpolation uses the current culture, so a Spanish
        ' locale shows "1,5 KB". Values from 1024 TB upward stay in TB, and negative values stay
        ' in B.
        Return $"{len:0.##} {sizes(order)}"
    End Function
    ''' <summary>
    ''' Starting the send from the first Paint lets the window show before work begins. The flag is
    ''' cleared before the call, so later repaints never start a second send. EnviarTramite is Async
    ''' Sub, so Paint returns at its first Await.
    ''' </summary>
    Private Sub frmProgreso_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        If _esenviotramite Then
            _esenviotramite = False
            EnviarTramite()
        End If
    End Sub
    Private WithEvents timer2 As New System.Windows.Forms.Timer
    Private _esenviotramite As Boolean = False
    Private _enviotramitecancelado As Boolean = False
    Private _cancellationtokensource As CancellationTokenSource = Nothing
    ' Datos para utilizar la funcionalidad de multipart dentro de formulario de progreso
    Private _codigoaplicacion As String = ""
    Private _id_tramite As String = ""
    Private _codaccesonif As String = ""
    Private _tiporegistro As String = ""
    Private _codigoregistro As String = ""
    Private _rutazip As String = ""
    Private _numerodocumento As String = ""
    Private _fechadocumento As String = ""
    Private _nombreconfirmado As String = ""
    Private _apellidosconfirmados As String = ""
    Private _correoelectronicoconfirmado As String = ""
    ''' <summary>
    ''' CodigoRespuesta reports EnvioCancelado until EnviarTramite has stored the server's answer.
    ''' </summary>
    Private _codigorespuesta As cComunicaciones.eCodigoRespuesta = cComunicaciones.eCodigoRespuesta.EnvioCancelado
    Private _envioreintentable As FirmaEnvio.eEnvioReintentable
    Private _cadenaresultado As String = ""
    Private _resultadoenvio As Boolean = False
    Private _sehacompletadoelenviodelfichero As Boolean = False
    Private _descripcionerror As String = ""
    Public ReadOnly Property CodigoRespuesta As cComunicaciones.eCodigoRespuesta
        Get
            Return _codigorespuesta
        End Get
    End Property

    Public ReadOnly Property EnvioReintentable As FirmaEnvio.eEnvioReintentable
        Get
            Return _envioreintentable
        End Get
    End Property

    Public ReadOnly Property CadenaResultado As String
        Get
            Return _cadenaresultado
        End Get
    End Property

    Public ReadOnly Property ResultadoEnvio As Boolean
        Get
            Return _resultadoenvio
        End Get
    End Property

    Public ReadOnly Property SeHaCompletadoElEnvioDelFichero As Boolean
        Get
            Return _sehacompletadoelenviodelfichero
        End Get
    End Property

    Public ReadOnly Property DescripcionError As String
        Get
            Return _descripcionerror
        End Get
    End Property
    ''' <summary>
    ''' Petición del servidor de envio y recepcion del resultado del tramite
    ''' </summary>
    Public Async Sub EnviarTramite()
        Dim urlbase As String = Configuracion.Servicio.UrlBase
        If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarUrlBase) Then
            urlbase = Configuracion.Desarrollo.ForzarUrlBase
        End If

        ' Construye el request multipart para el envio del tramite
        Dim lista As New List(Of cComunicaciones.ClasParametro)
        ' Sends the first IPv4 address found for the local host name, or an empty value if there is none.
        Dim ip As String = String.Empty
        Try
            ip = If(System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList.FirstOrDefault(Function(i) i.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork)?.ToString, String.Empty)
        Catch ex As Exception
        End Try
        lista.Add(New cComunicaciones.ClasParametro("idTramite", Me._id_tramite))
        lista.Add(New cComunicaciones.ClasParametro("codAccesoNif", Me._codaccesonif))
        lista.Add(New cComunicaciones.ClasParametro("tipoRegistro", Me._tiporegistro))
        lista.Add(New cComunicaciones.ClasParametro("codigoRegistro", Me._codigoregistro))
        lista.Add(New cComunicaciones.ClasParametro("ip", ip))
        ' VB's <> treats Nothing as an empty string, so an empty or Nothing field is left out of
        ' the request.
        If Me._numerodocumento <> String.Empty Then lista.Add(New cComunicaciones.ClasParametro("numeroDocumento", Me._numerodocumento))
        If Me._fechadocumento <> String.Empty Then lista.Add(New cComunicaciones.ClasParametro("fechaDocumento", Me._fechadocumento))
        If Me._nombreconfirmado <> String.Empty Then lista.Add(New cComunicaciones.ClasParametro("nombrePresentante", Me._nombreconfirmado))
        If Me._apellidosconfirmados <> String.Empty Then lista.Add(New cComunicaciones.ClasParametro("apellidosPresentante", Me._apellidosconfirmados))
        If Me._correoelectronicoconfirmado <> String.Empty Then lista.Add(New cComunicaciones.ClasParametro("emailPresentante", Me._correoelectronicoconfirmado))
        Dim _comunicaciones = New cComunicaciones(MGeneral.Tramite.CertificadoMensaje.Certificate2)

        ' Llamada al servidor
        Me._horacomienzoprogreso = Now    ' Reinicio del tiempo transcurrido    
        Me._cancellationtokensource = New CancellationTokenSource()
        ' 12 h = 43,200,000 ms, which fits in the Integer overload (max 2,147,483,647).
        Me._cancellationtokensource.CancelAfter(12 * 60 * 60 * 1000)

        Await _comunicaciones.LlamadaServidorMultiPartHttpCLient(urlbase & "/enviar-tramite", lista, _rutazip, Me, _cancellationtokensource)


        If Me.timer2.Interval > 0 Then
            Me.timer2.Stop()
        End If

        ' Guarda el codigo de respuesta en una variable local
        Me._codigorespuesta = _comunicaciones.CodigoRespuesta
        ' Guarda el string de respuesta en una variable local
        Me._cadenaresultado = _comunicaciones.CadenaRespuesta
        ' Guarda el valor de reintentable del envío en una variable local
        Me._envioreintentable = _comunicaciones.EnvioReintentable
        ' Guarda el resultado del servidor en una propiedad del formulario
        If Me._codigorespuesta = cComunicaciones.eCodigoRespuesta.Correcto Then
            ' DescripcionError is only set on failure. After a success it keeps its initial empty
            ' value.
            Me._resultadoenvio = True
        Else
            Me._resultadoenvio = False
            Me._descripcionerror = _comunicaciones.DescripcionError
        End If
        ' Guarda el campo de envío realizado en una variable local
        Me._sehacompletadoelenviodelfichero = _comunicaciones.SeHaCompletadoElEnvioDelFichero

        'Una vez terminado el envío cerramos el panel
        Me.Close()
    End Sub
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles timer2.Tick
        Try
            If Me._enviotramitecancelado Then
                ' The flag is cleared so the cancellation runs once per click.
                Me._enviotramitecancelado = False
                If Not Me._cancellationtokensource Is Nothing AndAlso Not Me._cancellationtokensource.IsCancellationRequested Then
                    Me._cancellationtokensource.Cancel()
                End If
            End If
            ' Actualizar tiempo transcurrido
            Dim diferencia As TimeSpan = Now.Subtract(_horacomienzoprogreso)
            Dim tiempotranscurrido = String.Format("{0:00}:{1:00}:{2:00}", CInt(Math.Floor(diferencia.TotalHours)) Mod 60, CInt(Math.Floor(diferencia.TotalMinutes)) Mod 60, CInt(Math.Floor(diferencia.TotalSeconds)) Mod 60)
            Me.lblTiempoTranscurrido.Text = tiempotranscurrido
            ' During the wait for the response, Cancel appears once the elapsed time reaches the
            ' configured milliseconds. It is never hidden again in this tick.
            If diferencia.TotalMilliseconds >= Configuracion.Servicio.MiliSegundosTimeOutMultipartResponse Then
                Me.btnCancelar.Visible = True
            End If

            ' Progress bar continuo para la llamada al servidor
            ProgressBar.ForeColor = kColorSinValorMaximo
            If ProgressBar.Value = ProgressBar.Maximum Then
                ProgressBar.Value = 0
            Else
                ProgressBar.PerformStep()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
