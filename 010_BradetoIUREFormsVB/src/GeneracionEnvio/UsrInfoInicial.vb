' Builds the first step of the submission flow. The constructor fills in the explanatory text, the
' radio labels, the help icons and the tooltips. It then hides the registry option, so the
' telematic option, checked by default, is the only one on screen. Mostrar sets the host form's
' buttons for a first step, Telematica reports the chosen mode, and the help buttons open
' information message boxes.
Namespace GeneracionEnvio
Public Class UsrInfoInicial


    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        lbInfo.Text = "A continuación se generará la carpeta que contiene la presentación del formulario." & vbCrLf & vbCrLf
        lbInfo.Text += "Elija el tipo de presentación que quiere realizar:" & vbCrLf

        rbInfo1.Text = "Presentación Telemática (Requiere Certificado Digital)"
        rbInfo2.Text = "Presentación en el Registro"
        ' Checking rbInfo1 here makes Telematica return True by default. Because rbInfo2 is hidden
        ' and disabled just below, the user has no visible control to change this.
        rbInfo1.Checked = True

        btnAyuda_rb1.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.Informacion).ToBitmap
        btnAyuda_rb2.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Galvelor.GARRATRA.Controles.Iconos.Informacion).ToBitmap

        btnAyuda_rb1.ToolTipTexto = "Envío telemático del Formulario mediante" & vbCrLf
        btnAyuda_rb1.ToolTipTexto += "el Portal Web de Presentación del Organismo Central Ejemplo."
        btnAyuda_rb2.ToolTipTexto = "Presentación en Soporte Digital en el Registro Mercantil."


        ' The second option and its help button are both hidden and disabled. The btnAyuda_rb2
        ' click handler stays wired, but a disabled button raises no clicks.
        rbInfo2.Enabled = False
        rbInfo2.Visible = False
        btnAyuda_rb2.Enabled = False
        btnAyuda_rb2.Visible = False


    End Sub


    ''' <summary>
    ''' Converts ParentForm to the host form type. It is Nothing until the control is placed on a
    ''' form.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return Me.ParentForm
        End Get
    End Property

    ''' <summary>
    ''' First-step layout: Cancel and Next are available, while Previous and Finish are hidden and
    ''' disabled.
    ''' </summary>
    Public Sub Mostrar()

        Formulario.btnCancelar.Visible = True
        Formulario.btnCancelar.Enabled = True

        Formulario.btnAnterior.Visible = False
        Formulario.btnAnterior.Enabled = False

        Formulario.btnSiguiente.Visible = True
        Formulario.btnSiguiente.Enabled = True

        Formulario.btnFinalizar.Visible = False
        Formulario.btnFinalizar.Enabled = False

        Me.BringToFront()

    End Sub

    ''' <summary>
    ''' Reads the radio state directly, so it reflects the selection at the moment of the call.
    ''' </summary>
    Public Function Telematica() As Boolean
        Return rbInfo1.Checked
    End Function

    ''' <summary>
    ''' Always returns True, so this step always counts as valid.
    ''' </summary>
    Public Function Validar() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Opens a modal information box explaining the telematic option and its certificate
    ''' requirement.
    ''' </summary>
    Private Sub btnAyuda_rb1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda_rb1.Click
        MsgBox("La presentación del formulario se realiza mediante el Portal Web de Presentación Telemática del " & _
               "Organismo Central Ejemplo. Para utilizar esta opción es necesario disponer de un certificado digital cuyo " & _
               "emisor esté reconocido por el Servicio de Certificación del Organismo Central Ejemplo.", MsgBoxStyle.Information, _
               "Ayuda - Presentación Telemática")
    End Sub

    Private Sub btnAyuda_rb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda_rb2.Click
        MsgBox("Deberá grabar el fichero.zip en Soporte Digital y presentarlo en el Registro Mercantil junto a la Instancia " & _
               "de Presentación, el Certificado de Aprobación de Formulario y la Huella Digital del Formulario.", MsgBoxStyle.Information, _
               "Ayuda - Presentación en el Registro")
    End Sub
End Class
End Namespace
