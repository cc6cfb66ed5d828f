' Builds one step of a submission wizard in which the user chooses between a complete and a mixed
' telematic submission of the form. The constructor sets the texts, icons and tooltips, checks the
' complete option by default, and hides and disables the mixed option together with its help
' button. Mostrar configures the navigation buttons of the parent FrmGeneracionEnvio and brings
' this panel to the front. Callers read the choice through TelematicaCompleta and TelematicaMixta,
' and each help button opens a longer explanation in a message box.
Imports Galvelor.GARRATRA.Controles

Namespace GeneracionEnvio
Public Class UsrInfoInicialBis

#Region " Constructores "

    Public Sub New()

        InitializeComponent()

        ' The intro label is built in two parts, and the next statement appends the prompt with
        ' +=, so this assignment has to come first.
        Me.lbInfo.Text = "A continuación se generará la carpeta que contiene la presentación del formulario." & vbNewLine & vbNewLine

        Me.lbInfo.Text += "Elija el tipo de presentación telemática que quiere realizar:" & vbNewLine

        Me.rbInfo1.Text = "Telemática Completa"
        Me.rbInfo2.Text = "Telemática Mixta"

        ' Checking the complete option by default means TelematicaCompleta returns True as soon as
        ' the step is shown, even if the user never clicks a radio button.
        Me.rbInfo1.Checked = True

        ' Both help buttons get the same question icon, converted from Icon to Bitmap because the
        ' Imagen property takes an image.
        Me.btnAyuda_rb1.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Iconos.Question).ToBitmap
        Me.btnAyuda_rb2.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Iconos.Question).ToBitmap


        ' The tooltips give a short summary, and clicking the button shows the fuller explanation
        ' in the Click handlers below.
        Me.btnAyuda_rb1.ToolTipTexto = "Presentación completa del formulario mediante Portal Web de Presentación." & vbNewLine
        Me.btnAyuda_rb1.ToolTipTexto += "Envío Web de los ficheros; formulario (zip) y Certificado" & vbNewLine
        Me.btnAyuda_rb1.ToolTipTexto += "de Aprobación de Formulario + Huella Digital (pdf)."

        Me.btnAyuda_rb2.ToolTipTexto = "Presentación mixta del formulario." & vbNewLine
        Me.btnAyuda_rb2.ToolTipTexto += "Envío formulario (zip) mediante el Portal Web de Presentación." & vbNewLine
        Me.btnAyuda_rb2.ToolTipTexto += "Envío por correo certificado o presentación en el Registro de los documentos;" & vbNewLine
        Me.btnAyuda_rb2.ToolTipTexto += "Certificado de Aprobación de Formulario + Instancia de Presentación y Huella Digital +" & vbNewLine
        Me.btnAyuda_rb2.ToolTipTexto += "Acuse de Recibo de Presentación Telemática."

        ' The mixed option keeps its text and tooltip but is hidden and disabled here, so the user
        ' cannot pick it from this control and TelematicaMixta stays False.
        Me.rbInfo2.Enabled = False
        Me.rbInfo2.Visible = False
        Me.btnAyuda_rb2.Enabled = False
        Me.btnAyuda_rb2.Visible = False


    End Sub

#End Region

#Region " Métodos Públicos "


    ''' <summary>
    ''' CType throws if the control sits on another form type, and a control not yet placed on a
    ''' form has no ParentForm, so members using this must run only after the control is hosted in
    ''' FrmGeneracionEnvio.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return CType(Me.ParentForm, FrmGeneracionEnvio)
        End Get
    End Property

    ''' <summary>
    ''' Cancelar, Anterior and Siguiente are enabled and Finalizar is hidden, so the user moves on
    ''' with Siguiente; BringToFront puts this control above sibling controls stacked in the same
    ''' container.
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
        Return Me.rbInfo1.Checked
    End Function


    Public Function TelematicaMixta() As Boolean
        Return Me.rbInfo2.Checked
    End Function

    ''' <summary>
    ''' No check is made because one radio button is checked from construction onward.
    ''' </summary>
    Public Function Validar() As Boolean
        Return True
    End Function

#End Region 'Fin " Métodos Públicos "

#Region " Métodos Privados "


    Private Sub btnAyuda_rb1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyuda_rb1.Click

        MsgBox("La tramitación de la presentación del formulario se realiza de forma íntegra mediante el Portal " & _
               "Web de Presentación Telemática del Consejo Ejemplar. Se envían al Registro Mercantil dos " & _
               "ficheros; el fichero.zip conteniendo el formulario y el fichero pdf que contiene el Certificado de Aprobación " & _
               "de Formulario con la/s firma/s digitalizada/s al que se le adjunta la Huella Digital del formulario. La " & _
               "Presentación Telemática es firmada por el presentante mediante firma electrónica.", _
               MsgBoxStyle.Information, _
               "Ayuda - Telemática Completa")

    End Sub

    Private Sub btnAyuda_rb2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyuda_rb2.Click

        MsgBox("La tramitación de la presentación del formulario se realiza de forma mixta; mediante el Portal " & _
              "Web de Presentación Telemática del Consejo Ejemplar se envía al Registro Mercantil el fichero.zip " & _
              "conteniendo el formulario, y en un momento posterior se deberá enviar por correo certificado o presentar en " & _
              "el Registro Mercantil, el Certificado de Aprobación de Formulario, Instancia de Presentación, Huella Digital " & _
              "del formulario y el Acuse de Recibo de Presentación Telemática emitido por el Portal Web. ", _
              MsgBoxStyle.Information, _
              "Ayuda - Telemática Mixta")

    End Sub


#End Region 'Fin " Métodos Privados "

End Class
End Namespace
