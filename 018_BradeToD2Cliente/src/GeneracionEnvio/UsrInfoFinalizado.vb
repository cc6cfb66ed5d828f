' Shows the last page of the deposit-generation wizard. It writes a completion message into a
' label and reuses the parent wizard form's navigation buttons as actions. Mostrar picks the
' message from several flags: whether only the digital fingerprint was generated, whether
' submission is telematic, whether that telematic submission is complete, and whether the
' accounts-approval certificate applies. It then shows just the buttons that fit that case.
' MostrarReenvio is the other way in, used when an earlier submission is sent again. Both methods
' reach the buttons through the parent form, so the control must already sit inside a
' FrmGeneracionEnvio.
Imports Galvelor.GARRATRA.Controles
Namespace GeneracionEnvio
Public Class UsrInfoFinalizado
    Public Sub New()
        InitializeComponent()
        ' EsReenvio starts False, and only MostrarReenvio sets it to True. Mostrar never resets
        ' it, so once set it stays True for the life of this control.
        EsReenvio = False
    End Sub

    ''' <summary>
    ''' DirectCast throws InvalidCastException if the parent form is a different type. If the
    ''' control has no parent yet, this returns Nothing and any button access below fails.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return DirectCast(Me.ParentForm, FrmGeneracionEnvio)
        End Get
    End Property

    Public EsReenvio As Boolean

    ''' <summary>
    ''' Mostrar mensaje de firmado completo. El control es mostrado al pulsar el botón siguiente del asistente.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Mostrar(ByVal Telematica As Boolean, ByVal TelematicaCompleta As Boolean, ByVal EsGenerar As Boolean, ByVal Huella As String, ByVal ficheroPDFEnvio As String, ByVal TieneCAC As Boolean)
        ' The fingerprint-only case takes precedence, so Telematica and TelematicaCompleta have no
        ' effect on the message here.
        If EsGenerar Then
            lbInfo.Text = "Se ha generado la huella digital " & vbCrLf & Huella & vbCrLf & vbCrLf
            lbInfo.Text &= "Para finalizar la generación del depósito digital es necesario finalizar el proceso "
            lbInfo.Text &= "en la opción (Presentación depósito digital)" & vbCrLf & vbCrLf
            If TieneCAC Then
                lbInfo.Text &= "Recuerde adjuntar el Certificado de Aprobación de Cuentas con la huella digital generada "
                lbInfo.Text &= "y las firmas, y realizar posteriormente la Presentación del depósito digital."
            End If
        Else
            lbInfo.Text = "Ha finalizado la generación del depósito digital con éxito!" & vbCrLf & vbCrLf
            ' After a full generation the text depends on Telematica, then TelematicaCompleta,
            ' then TieneCAC. TelematicaCompleta only matters when Telematica is True.
            If Telematica Then
                If TelematicaCompleta Then
                    If TieneCAC Then
                        lbInfo.Text &= "Recuerde que para su Presentación Telemática en el Registro Mercantil debe remitir el depósito de cuentas ("
                        lbInfo.Text &= clsGeneracionEnvio.ObtenerNombreZIP() & ") y el Certificado de Aprobación de Cuentas ("
                        ' Only the file name of the PDF path is shown, so "C:\out\envio.pdf"
                        ' appears as "envio.pdf".
                        lbInfo.Text &= IO.Path.GetFileName(ficheroPDFEnvio) & "), el cual debe incluir la Huella Digital generada " & Huella
                        lbInfo.Text &= " , pulsando 'Presentación Telemática' o mediante el Portal Web del Consejo Ejemplo."
                    Else
                        lbInfo.Text &= "Recuerde que para su Presentación Telemática en el Registro Mercantil debe remitir el depósito de cuentas ("
                        lbInfo.Text &= clsGeneracionEnvio.ObtenerNombreZIP() & ")"
                        lbInfo.Text &= " , pulsando 'Presentación Telemática' o mediante el Portal Web del Consejo Ejemplo."
                    End If
                Else
                    ' Telematic but not complete: the user sends the ZIP online and must still
                    ' deliver the paper documents afterwards.
                    If TieneCAC Then
                        lbInfo.Text &= "Si lo desea puede abrir ahora el PDF para imprimir la Instancia de Presentación y la Huella Digital." & vbCrLf & vbCrLf
                        lbInfo.Text &= "Recuerde que para su Presentación en el Registro Mercantil debe remitir el fichero del depósito de cuentas ("
                        lbInfo.Text &= clsGeneracionEnvio.ObtenerNombreZIP() & ") pulsando 'Presentación Telemática' o mediante el Portal Web del "
                        lbInfo.Text &= "Consejo Ejemplo. Posteriormente debe enviar por correo certificado o "
                        lbInfo.Text &= "presentar en el Registro el Certificado de "
                        lbInfo.Text &= "Aprobación de Cuentas, Instancia de Presentación, Huella Digital y el Acuse de Recibo de Presentación "
                        lbInfo.Text &= "Telemática emitido por el Portal Web."
                    Else
                        lbInfo.Text &= "Si lo desea puede abrir ahora el PDF para imprimir la Instancia de Presentación y la Huella Digital." & vbCrLf & vbCrLf
                        lbInfo.Text &= "Recuerde que para su Presentación en el Registro Mercantil debe remitir el fichero del depósito de cuentas ("
                        lbInfo.Text &= clsGeneracionEnvio.ObtenerNombreZIP() & ") pulsando 'Presentación Telemática' o mediante el Portal Web del "
                        lbInfo.Text &= "Consejo Ejemplo. Posteriormente debe enviar por correo certificado o "
                        lbInfo.Text &= "presentar en el Registro "
                        lbInfo.Text &= "la Instancia de Presentación, Huella Digital y el Acuse de Recibo de Presentación "
                        lbInfo.Text &= "Telemática emitido por el Portal Web."
                    End If
                End If
            Else
                ' Non-telematic path: no ZIP name is mentioned, because everything is presented on
                ' paper.
                If TieneCAC Then
                    lbInfo.Text &= "Si lo desea puede abrir ahora el PDF para imprimir la Instancia de Presentación y la Huella Digital." & vbCrLf & vbCrLf
                    lbInfo.Text &= "Recuerde que para su Presentación en el Registro Mercantil debe adjuntar al mismo "
                    lbInfo.Text &= "la Certificación de Aprobación de Cuentas, la Huella Digital y la Instancia de Presentación."
                Else
                    lbInfo.Text &= "Si lo desea puede abrir ahora el PDF para imprimir la Instancia de Presentación y la Huella Digital." & vbCrLf & vbCrLf
                    lbInfo.Text &= "Recuerde que para su Presentación en el Registro Mercantil debe adjuntar al mismo "
                    lbInfo.Text &= "la Huella Digital y la Instancia de Presentación."
                End If
            End If
        End If

        ' Configura los botones
        Formulario.btnCancelar.Visible = False
        Formulario.btnCancelar.Enabled = False

        Formulario.btnAnterior.Visible = False
        Formulario.btnAnterior.Enabled = False

        ' All three navigation buttons are hidden first, so only the conditions below decide which
        ' ones reappear.
        Formulario.btnSiguiente.Visible = False
        Formulario.btnSiguiente.Enabled = False

        ' Si es telemático pero no completo, el paso 2 ya mostrará la apertura del PDF
        If (Not (Telematica And TelematicaCompleta)) Or EsGenerar Then
            Formulario.btnSiguiente.Visible = True
            Formulario.btnSiguiente.Enabled = True
            Formulario.btnSiguiente.Text = "Abrir PDF"
            Formulario.btnSiguiente.Imagen = DameIcono(Iconos.ReportePDF).ToBitmap
        End If
        ' The telematic-submission action takes over the Previous button, and only after a full
        ' generation, never after fingerprint-only generation.
        If Telematica And (Not EsGenerar) Then
            Formulario.btnAnterior.Visible = True
            Formulario.btnAnterior.Enabled = True
            Formulario.btnAnterior.Text = "Presentación Telemática"
            Formulario.btnAnterior.Imagen = DameIcono(Iconos.PresentacionTelematica).ToBitmap
        End If

        ' Finish is the one button that Mostrar shows in every case.
        Formulario.btnFinalizar.Visible = True
        Formulario.btnFinalizar.Enabled = True

        ' Puts this control above the sibling step controls in its container, so it becomes the
        ' visible page.
        Me.BringToFront()
    End Sub
    ''' <summary>
    ''' The resend page offers only the telematic-submission button (the reused Previous button) and
    ''' Finish, with no PDF button.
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
        Formulario.btnAnterior.Imagen = DameIcono(Iconos.PresentacionTelematica).ToBitmap

        Formulario.btnFinalizar.Visible = True
        Formulario.btnFinalizar.Enabled = True

        Me.BringToFront()
    End Sub
    ''' <summary>
    ''' Disables the Previous button but leaves it visible.
    ''' </summary>
    Public Sub DesabilitarAnterior()
        Formulario.btnAnterior.Enabled = False
    End Sub

    ''' <summary>
    ''' Always returns True, because this page has nothing to validate.
    ''' </summary>
    Public Function Validar() As Boolean
        Return True
    End Function
End Class
End Namespace
