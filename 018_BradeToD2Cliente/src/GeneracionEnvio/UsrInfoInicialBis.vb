' Wizard step hosted in FrmGeneracionEnvio that lets the user choose between two telematic
' presentation modes, full or mixed, through two radio buttons. The constructor sets every text
' and the help icons and tooltips, and it selects the first option. Mostrar configures the host's
' navigation buttons and brings the step forward. TelematicaCompleta and TelematicaMixta read the
' radio buttons at the moment they are called. Validar imposes no condition, and each help button
' opens a longer modal explanation of its mode.
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Namespace GeneracionEnvio
Public Class UsrInfoInicialBis

    Sub New()
        InitializeComponent()

        lbInfo.Text = "A continuación se generará la carpeta que contiene la presentación del depósito." + vbCrLf + vbCrLf
        lbInfo.Text += "Elija el tipo de presentación telemática que quiere realizar:" + vbCrLf
        rbInfo1.Text = "Telemática Completa"
        rbInfo2.Text = "Telemática Mixta"
        ' Selecting the first option here means TelematicaCompleta returns True until the user
        ' changes it.
        rbInfo1.Checked = True

        ' Both help buttons get the same icon, which is converted from an icon to a Bitmap for the
        ' Imagen property.
        btnAyuda_rb1.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.ObservacionClaro16).ToBitmap()
        btnAyuda_rb2.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.ObservacionClaro16).ToBitmap()

        ' The tooltip gives a short list of the files sent in full mode; the click handler shows
        ' the longer explanation.
        btnAyuda_rb1.ToolTipTexto = "Presentación completa del depósito mediante Portal Web de Presentación." + vbCrLf
        btnAyuda_rb1.ToolTipTexto += "Envío Web de los ficheros; depósito de cuentas (zip) y Certificado" + vbCrLf
        btnAyuda_rb1.ToolTipTexto += "de Aprobación de Cuentas + Huella Digital (pdf)."
        ' Mixed mode sends only the zip through the portal; the other documents go by certified
        ' mail or are handed in at the Registry.
        btnAyuda_rb2.ToolTipTexto = "Presentación mixta del depósito." + vbCrLf
        btnAyuda_rb2.ToolTipTexto += "Envío depósito de cuentas (zip) mediante el Portal Web de Presentación." + vbCrLf
        btnAyuda_rb2.ToolTipTexto += "Envío por correo certificado o presentación en el Registro de los documentos;" + vbCrLf
        btnAyuda_rb2.ToolTipTexto += "Certificado de Aprobación de Cuentas + Instancia de Presentación y Huella Digital +" + vbCrLf
        btnAyuda_rb2.ToolTipTexto += "Acuse de Recibo de Presentación Telemática."

    End Sub
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            ' The cast throws if the parent form is of another type, and it returns Nothing when
            ' the control has no parent yet.
            Return DirectCast(ParentForm, FrmGeneracionEnvio)
        End Get
    End Property

    ''' <summary>
    ''' The button layout matches the other steps: Cancel, Back and Next are enabled, and Finish is
    ''' hidden.
    ''' </summary>
    Public Sub Mostrar()
        Me.Formulario.btnCancelar.Visible = True
        Me.Formulario.btnCancelar.Enabled = True
        Me.Formulario.btnAnterior.Visible = True
        Me.Formulario.btnAnterior.Enabled = True
        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnSiguiente.Enabled = True
        Me.Formulario.btnFinalizar.Visible = False
        Me.Formulario.btnFinalizar.Enabled = False
        Me.BringToFront()
    End Sub

    Public Function TelematicaCompleta() As Boolean
        ' The value is read live from the control, not stored, so it reflects whatever is checked
        ' at the moment of the call.
        Return rbInfo1.Checked
    End Function

    Public Function TelematicaMixta() As Boolean
        Return rbInfo2.Checked
    End Function

    Public Function Validar() As Boolean
        ' Always True, because the constructor gives the mode choice a default, so this step has
        ' no input that needs checking.
        Return True
    End Function

    Private Sub btnAyuda_rb1_Click(sender As Object, e As EventArgs) Handles btnAyuda_rb1.Click
        ' MsgBox is modal, so the wizard stays blocked until the user closes this explanation.
        MsgBox("La tramitación de la presentación del depósito de cuentas se realiza de forma íntegra mediante el Portal " +
               "Web de Presentación Telemática del Consorcio Tramitador. Se envían al Registro Mercantil dos " +
               "ficheros; el fichero.zip conteniendo el depósito y el fichero pdf que contiene el Certificado de Aprobación " +
               "de Cuentas con la/s firma/s digitalizada/s al que se le adjunta la Huella Digital del depósito. La " +
               "Presentación Telemática es firmada por el presentante mediante firma electrónica.", MsgBoxStyle.Information, "Ayuda - Telemática Completa")
    End Sub

    Private Sub btnAyuda_rb2_Click(sender As Object, e As EventArgs) Handles btnAyuda_rb2.Click
        ' Same pattern as the full-mode help, but for mixed mode, where the documents follow later
        ' by mail or in person.
        MsgBox("La tramitación de la presentación del depósito de cuentas se realiza de forma mixta; mediante el Portal " +
               "Web de Presentación Telemática del Consorcio Tramitador se envía al Registro Mercantil el fichero.zip " +
               "conteniendo el depósito, y en un momento posterior se deberá enviar por correo certificado o presentar en " +
               "el Registro Mercantil, el Certificado de Aprobación de Cuentas, Instancia de Presentación, Huella Digital " +
               "del depósito y el Acuse de Recibo de Presentación Telemática emitido por el Portal Web. ", MsgBoxStyle.Information, "Ayuda - Telemática Mixta")
    End Sub
End Class
End Namespace
