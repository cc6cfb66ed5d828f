' Show the opening step of the send-generation wizard, where the user chooses between telematic
' and in-registry presentation. The constructor sets the texts, tooltips and icons, and preselects
' the telematic option. Mostrar sets the host form's navigation buttons for a first step and
' brings the control to the front. Telematica reports the choice, and the two help buttons explain
' each option in a message box.
Imports Galvelor.GARRATRA.Controles

Namespace GeneracionEnvio
Public Class UsrInfoInicial

    ''' <summary>
    ''' Same implicit cast of ParentForm as in UsrInfoFinal; Mostrar fails unless the host is a
    ''' FrmGeneracionEnvio.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return Me.ParentForm
        End Get
    End Property

    Sub New()
        InitializeComponent()
        Me.lbInfo.Text = "A continuación se generará la carpeta que contiene la presentación del depósito." & vbNewLine & vbNewLine
        Me.lbInfo.Text &= "Elija el tipo de presentación que quiere realizar:" & vbNewLine
        Me.rbInfo1.Text = "Presentación Telemática (Requiere Certificado Digital)"
        Me.rbInfo2.Text = "Presentación en el Registro"
        ' With rbInfo1 preselected, Telematica returns True until the user picks the other option.
        Me.rbInfo1.Checked = True

        ' Both help buttons get the same information icon, converted to a bitmap for their Imagen
        ' property.
        Me.btnAyuda_rb1.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Iconos.Informacion).ToBitmap
        Me.btnAyuda_rb2.Imagen = Galvelor.GARRATRA.Controles.Util.DameIcono(Iconos.Informacion).ToBitmap

        Me.btnAyuda_rb1.ToolTipTexto = "Envío telemático del Depósito de Cuentas mediante" & vbNewLine
        Me.btnAyuda_rb1.ToolTipTexto &= "el Portal Web de Presentación de la Corporación Ejemplo."
        Me.btnAyuda_rb2.ToolTipTexto = "Presentación en Soporte Digital en el Registro Mercantil."
    End Sub

    Public Sub Mostrar()
        Me.Formulario.btnCancelar.Visible = True
        Me.Formulario.btnCancelar.Enabled = True
        ' This is the first step, so Anterior is hidden and disabled while Cancelar and Siguiente
        ' stay usable.
        Me.Formulario.btnAnterior.Visible = False
        Me.Formulario.btnAnterior.Enabled = False
        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnSiguiente.Enabled = True
        Me.Formulario.btnFinalizar.Visible = False
        Me.Formulario.btnFinalizar.Enabled = False
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' The answer rests on rbInfo1 alone: True only while the telematic option is checked.
    ''' </summary>
    Public Function Telematica() As Boolean
        Return rbInfo1.Checked
    End Function

    ''' <summary>
    ''' Always accepts the step, so Siguiente is never blocked here.
    ''' </summary>
    Public Function Validar() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Opens a modal information box about telematic presentation; it does not change the selected
    ''' option.
    ''' </summary>
    Private Sub btnAyuda_rb1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda_rb1.Click
        MsgBox("La presentación del depósito de cuentas se realiza mediante el Portal Web de " & _
               "Presentación Telemática de la Corporación Ejemplo. Para utilizar esta opción es necesario " & _
               "disponer de un certificado digital cuyo " & _
               "emisor esté reconocido por el Servicio de Certificación de la Corporación Ejemplo.", _
               MsgBoxStyle.Information, "Ayuda - Presentación Telemática")
    End Sub
    ''' <summary>
    ''' Opens a modal information box listing what must go with the ZIP for registry presentation.
    ''' </summary>
    Private Sub btnAyuda_rb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda_rb2.Click
        MsgBox("Deberá grabar el fichero.zip en Soporte Digital y presentarlo en el Registro Mercantil junto a la Instancia " & _
               "de Presentación, el Certificado de Aprobación de Cuentas y la Huella Digital del Depósito.", _
           MsgBoxStyle.Information, "Ayuda - Presentación en el Registro")
    End Sub

End Class
End Namespace
