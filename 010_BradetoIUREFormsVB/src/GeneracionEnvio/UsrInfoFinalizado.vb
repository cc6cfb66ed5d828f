' Shows the final step of the submission flow. It writes a Spanish summary into lbInfo and resets
' the host form's navigation buttons. Mostrar chooses its text and buttons from three flags:
' fingerprint generated only, telematic, and complete telematic. MostrarReenvio handles an earlier
' submission that was detected. Both reach the buttons through Formulario, so the control must sit
' on a FrmGeneracionEnvio, and the telematic paths read FormularioActual, which must be assigned
' before Mostrar runs.
Imports System.IO
Imports Bradeto.IURE.Entidades

Namespace GeneracionEnvio
Public Class UsrInfoFinalizado

    ''' <summary>
    ''' Atributo para indicar que el envío se pasa a través de Web Service y no en persona en el registro. Necesario para mostrar textos distinatos
    ''' </summary>
    ''' <remarks></remarks>
    Public EsReenvio As Boolean

    ''' <summary>
    ''' EsReenvio starts False. Only MostrarReenvio sets it True, and nothing in this class sets it
    ''' back to False.
    ''' </summary>
    Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        EsReenvio = False
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub

    ''' <summary>
    ''' Converts ParentForm to the host form type. ParentForm is Nothing until the control is placed
    ''' on a form, so calling any Mostrar before then fails at the first button access.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return Me.ParentForm
        End Get
    End Property

    ''' <summary>
    ''' Backing field for FormularioActual. It stays Nothing until a caller assigns the property.
    ''' </summary>
    Private _FormularioActual As Formulario = Nothing
    Public Property FormularioActual() As Formulario
        Get
            Return Me._FormularioActual
        End Get
        Set(ByVal value As Formulario)
            Me._FormularioActual = value
        End Set
    End Property


    ''' <summary>
    ''' Sets the lbInfo text and the host button states in one pass. For the message, EsGenerar
    ''' takes priority over both telematic flags, and TelematicaCompleta matters only when
    ''' Telematica is True. Huella is inserted verbatim, and ficheroPDFEnvio contributes only its
    ''' file name, through Path.GetFileName.
    ''' </summary>
    Public Sub Mostrar(ByVal Telematica As Boolean, ByVal TelematicaCompleta As Boolean, ByVal EsGenerar As Boolean, ByVal Huella As String, ByVal ficheroPDFEnvio As String)

        If EsGenerar Then
            lbInfo.Text = "Se ha generado la huella digital " & vbCrLf & Huella & vbCrLf & vbCrLf
            lbInfo.Text += "Para finalizar la generación del formulario digital es necesario finalizar el proceso " & _
                "en la opción (Presentación formulario digital)" & vbCrLf & vbCrLf
            lbInfo.Text += "Recuerde adjuntar el Certificado de Aprobación de Formulario con la huella digital generada " & _
                "y las firmas, y realizar posteriormente la Presentación del formulario digital."
        Else
            lbInfo.Text = "Ha finalizado la generación del formulario digital con éxito!" & vbCrLf & vbCrLf
            If Telematica Then
                If TelematicaCompleta Then
                    ' This branch and the partial telematic one are the only ones that read
                    ' FormularioActual. If it is still Nothing here, reading NombreFicheroZip
                    ' throws a NullReferenceException.
                    lbInfo.Text += "Recuerde que para su Presentación Telemática en el Registro Mercantil debe remitir el formulario (" & _
                        FormularioActual.NombreFicheroZip & ") y el Certificado de Aprobación de Formulario (" & _
                        Path.GetFileName(ficheroPDFEnvio) & "), el cual debe incluir la Huella Digital generada " & _
                        Huella
                    lbInfo.Text += " , pulsando 'Presentación Telemática'."

                Else
                    lbInfo.Text += "Si lo desea puede abrir ahora el PDF para imprimir la Instancia de Presentación y la Huella Digital." & vbCrLf & vbCrLf
                    lbInfo.Text += "Recuerde que para su Presentación en el Registro Mercantil debe remitir el fichero del formulario (" & _
                        FormularioActual.NombreFicheroZip & ") pulsando 'Presentación Telemática' o mediante el Portal Web del " & _
                        "Organismo Central Ejemplo. Posteriormente debe enviar por correo certificado o " & _
                        "presentar en el Registro el Certificado de " & _
                        "Aprobación de Formulario, Instancia de Presentación, Huella Digital y el Acuse de Recibo de Presentación " & _
                        "Telemática emitido por el Portal Web."
                End If
            Else
                lbInfo.Text += "Si lo desea puede abrir ahora el PDF para imprimir la Instancia de Presentación y la Huella Digital." & vbCrLf & vbCrLf
                lbInfo.Text += "Recuerde que para su Presentación en el Registro Mercantil debe adjuntar al mismo " & _
                    "la Certificación de Aprobación de Cuentas, la Huella Digital y la Instancia de Presentación."
            End If
        End If

        ' All three navigation buttons are switched off first, so the conditions below only need
        ' to switch on the ones each case uses.
        Formulario.btnCancelar.Visible = False
        Formulario.btnCancelar.Enabled = False

        Formulario.btnAnterior.Visible = False
        Formulario.btnAnterior.Enabled = False

        Formulario.btnSiguiente.Visible = False
        Formulario.btnSiguiente.Enabled = False

        ' Comparison binds tighter than Or, so this reads ((Telematica And TelematicaCompleta) =
        ' False) Or EsGenerar. Example: Telematica True, TelematicaCompleta True and EsGenerar
        ' False give False Or False, so no 'Abrir PDF' button appears. With TelematicaCompleta
        ' False the result becomes True and the button appears.
        If (Telematica And TelematicaCompleta) = False Or EsGenerar Then
            Formulario.btnSiguiente.Visible = True
            Formulario.btnSiguiente.Enabled = True
            Formulario.btnSiguiente.Text = "Abrir PDF"
            Formulario.btnSiguiente.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.EnviarMail).ToBitmap()
        End If

        ' The Previous button is relabelled as the telematic submission action. It appears only
        ' for a finished telematic run, never after a fingerprint-only generation.
        If Telematica And (Not EsGenerar) Then
            Formulario.btnAnterior.Visible = True
            Formulario.btnAnterior.Enabled = True
            Formulario.btnAnterior.Text = "Presentación Telemática"
            Formulario.btnAnterior.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.Telematica).ToBitmap()
        End If

        ' Finish is enabled in every case, since this is the last step.
        Formulario.btnFinalizar.Visible = True
        Formulario.btnFinalizar.Enabled = True

        ' Raises this control above its siblings in the parent's z-order so that it is the one on
        ' view.
        Me.BringToFront()

    End Sub

    ''' <summary>
    ''' Gives the same button layout as a finished telematic run, but shows the telematic submission
    ''' button unconditionally. It also sets EsReenvio to True, and the flag stays set afterwards.
    ''' </summary>
    Public Sub MostrarReenvio()
        EsReenvio = True
        lbInfo.Text = "Se ha detectado un envío anterior. Se va a proceder a reenviar los mismos datos. Para su reenvío, pulse el botón 'Presentación Telemática'" & vbCrLf & vbCrLf

        Formulario.btnCancelar.Visible = False
        Formulario.btnCancelar.Enabled = False

        Formulario.btnSiguiente.Visible = False
        Formulario.btnSiguiente.Enabled = False

            Formulario.btnAnterior.Visible = True
            Formulario.btnAnterior.Enabled = True
            Formulario.btnAnterior.Text = "Presentación Telemática"
            Formulario.btnAnterior.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.Telematica).ToBitmap()

        Formulario.btnFinalizar.Visible = True
        Formulario.btnFinalizar.Enabled = True

        Me.BringToFront()

    End Sub

    ''' <summary>
    ''' Only disables btnAnterior. Its visibility, text and icon stay as Mostrar or MostrarReenvio
    ''' left them.
    ''' </summary>
    Public Sub DesabilitarAnterior()
        Formulario.btnAnterior.Enabled = False
    End Sub

    ''' <summary>
    ''' Always returns True, so this step always counts as valid.
    ''' </summary>
    Public Function Validar() As Boolean

        Return True

    End Function

End Class
End Namespace
