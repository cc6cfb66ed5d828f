' Confirmation step shown just before generation. Mostrar chooses the message from two flags.
' EsGenerar announces the fingerprint only. Otherwise the message names the output files and the
' destination folder. It also sets the host form's buttons, with Anterior hidden when EsGenerar is
' set. Validar always returns True.
Namespace GeneracionEnvio
Public Class UsrInfoFinal

    Public Sub New()

        ' La llamada es necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return Me.ParentForm
        End Get
    End Property

    Private _FormularioActual As Entidades.Formulario = Nothing
    Public Property FormularioActual() As Entidades.Formulario
        Get
            Return _FormularioActual
        End Get
        Set(ByVal value As Entidades.Formulario)
            _FormularioActual = value
        End Set
    End Property

    Public Sub Mostrar(ByVal TelematicaCompleta As Boolean, ByVal EsGenerar As Boolean)
        'Generar Huella
        If EsGenerar Then
            Me.lbInfo.Text = "Se va a generar la huella digital para su posterior presentación."
        Else
            If TelematicaCompleta Then
                Me.lbInfo.Text = "Se van a generar los ficheros de envío"
            Else
                ' The second name replaces ".zip" in the zip name. For example, "Envio.zip" gives
                ' "Envio.InstanciaHuella.pdf". Replace is case-sensitive, so "Envio.ZIP" would
                ' come out unchanged.
                Me.lbInfo.Text = "Se va a generar el fichero de envío (" & Me.FormularioActual.NombreFicheroZip
                Me.lbInfo.Text &= ") y el fichero (" & Me.FormularioActual.NombreFicheroZip.Replace(".zip", ".InstanciaHuella.pdf")
                Me.lbInfo.Text &= ") con los documentos a imprimir"
            End If
            Me.lbInfo.Text &= " en la siguiente carpeta:" & vbCrLf & vbCrLf
            ' The folder is read from the earlier step's text box, not from RutaDirectorioEnvio. A
            ' folder chosen there with the browse button therefore shows here.
            Me.lbInfo.Text &= Formulario.UsrCarpetaDestino1.txtFicheroDestino.Text & vbCrLf & vbCrLf
        End If
        Me.Formulario.btnCancelar.Visible = True
        Me.Formulario.btnCancelar.Enabled = True
        ' No se usa el botón de anterior al generar Huella porque ya ha llegado al final, no puede ir atras.
        If EsGenerar Then
            Me.Formulario.btnAnterior.Visible = False
            Me.Formulario.btnAnterior.Enabled = False

        Else
            Me.Formulario.btnAnterior.Visible = True
            Me.Formulario.btnAnterior.Enabled = True
   
        End If


        ' Siguiente stays enabled in every case and Finalizar stays hidden, so this step is also
        ' left through Siguiente.
        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnSiguiente.Enabled = True

        Me.Formulario.btnFinalizar.Visible = False
        Me.Formulario.btnFinalizar.Enabled = False

        Me.BringToFront()
    End Sub

    Public Function Validar() As Boolean
        Return True
    End Function

End Class
End Namespace
