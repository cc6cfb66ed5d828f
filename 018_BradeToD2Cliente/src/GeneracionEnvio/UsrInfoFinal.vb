' Show the closing step of a wizard hosted in FrmGeneracionEnvio, just before the send files or
' the digital fingerprint are produced. Mostrar fills the label according to two flags, then sets
' the host form's navigation buttons and brings this control to the front. Validar never blocks
' moving on.
Namespace GeneracionEnvio
Public Class UsrInfoFinal

    ''' <summary>
    ''' ParentForm is returned without an explicit cast, so everything that touches the host's
    ''' buttons assumes this control sits inside a FrmGeneracionEnvio.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return Me.ParentForm
        End Get
    End Property

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' EsGenerar takes precedence over TelematicaCompleta; in that mode neither the file names nor
    ''' the destination folder are shown.
    ''' </summary>
    Public Sub Mostrar(ByVal TelematicaCompleta As Boolean, ByVal EsGenerar As Boolean)
        If EsGenerar Then
            Me.lbInfo.Text = "Se va a generar la huella digital para su posterior presentación."
        Else
            If TelematicaCompleta Then
				Me.lbInfo.Text = "Se van a generar los ficheros de envío"
            Else
				Me.lbInfo.Text = "Se va a generar el fichero de envío (" & clsGeneracionEnvio.ObtenerNombreZIP()
				' The PDF name comes from the ZIP name: "X.zip" gives "X.InstanciaHuella.pdf".
				Me.lbInfo.Text &= ") y el fichero (" & clsGeneracionEnvio.ObtenerNombreZIP().Replace(".zip", ".InstanciaHuella.pdf")
				Me.lbInfo.Text &= ") con los documentos a imprimir"
			End If

			Me.lbInfo.Text &= " en la siguiente carpeta:" & vbNewLine & vbNewLine
            Me.lbInfo.Text &= Me.Formulario.UsrCarpetaDestino1.txtFicheroDestino.Text & vbNewLine & vbNewLine
        End If

        Me.Formulario.btnCancelar.Visible = True
        Me.Formulario.btnCancelar.Enabled = True
        ' In generate mode Anterior is hidden and disabled, so this step cannot go back.
        If EsGenerar Then
            Me.Formulario.btnAnterior.Visible = False
            Me.Formulario.btnAnterior.Enabled = False
        Else
            Me.Formulario.btnAnterior.Visible = True
            Me.Formulario.btnAnterior.Enabled = True
        End If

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
