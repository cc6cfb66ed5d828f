Namespace EnvioWizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEnvioWizard
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEnvioWizard))
        Me.EnvioWizard = New Galvelor.GARRATRA.Controles.Wizard.Wizard()
        Me.WizardEnvioPag1 = New Galvelor.GARRATRA.Controles.Wizard.WizardPage()
        Me.Pag1Text = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.Pag1GroupBox = New System.Windows.Forms.GroupBox()
        Me.Pag1EnvioIE = New System.Windows.Forms.RadioButton()
        Me.Pag1EnvioApp = New System.Windows.Forms.RadioButton()
        Me.WizardFinEnvioAplicacionIncorrecto = New Galvelor.GARRATRA.Controles.Wizard.WizardPage()
        Me.FinEnvioAplicacionIncorrectoLabel2 = New System.Windows.Forms.Label()
        Me.FinEnvioAplicacionIncorrectoText = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.FinEnvioAplicacionIncorrectoLabel1 = New System.Windows.Forms.Label()
        Me.WizardFinEnvioAplicacion = New Galvelor.GARRATRA.Controles.Wizard.WizardPage()
        Me.FinEnvioAplicacionLabel2 = New System.Windows.Forms.Label()
        Me.FinEnvioAplicacionText = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.FinEnvioAplicacionLabel1 = New System.Windows.Forms.Label()
        Me.FinEnvioAplicacionPathAcuse = New System.Windows.Forms.Label()
        Me.FinEnvioAplicacionPathInstanciaHuella = New System.Windows.Forms.Label()
        Me.FinEnvioAplicacionPDFAcuse = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.FinEnvioAplicacionPDFHuella = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.WizardEnvioFinEnvioWeb = New Galvelor.GARRATRA.Controles.Wizard.WizardPage()
        Me.PagFinEnvioWebLabel2 = New System.Windows.Forms.Label()
        Me.PagFinEnvioWebFicheros = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.PagFinEnvioWebLabel1 = New System.Windows.Forms.Label()
        Me.WizardReferenciaFormulario = New Galvelor.GARRATRA.Controles.Wizard.WizardPage()
        Me.LabelReferencia = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ReferenciaTextBox = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.WizardPagConsultaEntrada = New Galvelor.GARRATRA.Controles.Wizard.WizardPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PagConsultaEntradaGroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PagConsultaEntradaLibroText = New Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PagConsultaEntradaEjercicioText = New Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico()
        Me.PagConsultaEntradaNumEntradaText = New Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico()
        Me.PagConsultaEntradaLabel2 = New System.Windows.Forms.Label()
        Me.PagConsultaEntradaLabel1 = New System.Windows.Forms.Label()
        Me.WizardEnvioPag2 = New Galvelor.GARRATRA.Controles.Wizard.WizardPage()
        Me.Pag2Text = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.Pag2GroupBox = New System.Windows.Forms.GroupBox()
        Me.Pag2Subsanacion = New System.Windows.Forms.RadioButton()
        Me.Pag2PrimerEnvio = New System.Windows.Forms.RadioButton()
        Me.EnvioWizard.SuspendLayout()
        Me.WizardEnvioPag1.SuspendLayout()
        Me.Pag1GroupBox.SuspendLayout()
        Me.WizardFinEnvioAplicacionIncorrecto.SuspendLayout()
        Me.WizardFinEnvioAplicacion.SuspendLayout()
        Me.WizardEnvioFinEnvioWeb.SuspendLayout()
        Me.WizardReferenciaFormulario.SuspendLayout()
        Me.WizardPagConsultaEntrada.SuspendLayout()
        Me.PagConsultaEntradaGroupBox1.SuspendLayout()
        Me.WizardEnvioPag2.SuspendLayout()
        Me.Pag2GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnvioWizard
        '
        Me.EnvioWizard.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EnvioWizard.Controls.Add(Me.WizardReferenciaFormulario)
        Me.EnvioWizard.Controls.Add(Me.WizardPagConsultaEntrada)
        Me.EnvioWizard.Controls.Add(Me.WizardEnvioPag2)
        Me.EnvioWizard.Controls.Add(Me.WizardEnvioPag1)
        Me.EnvioWizard.Controls.Add(Me.WizardFinEnvioAplicacionIncorrecto)
        Me.EnvioWizard.Controls.Add(Me.WizardFinEnvioAplicacion)
        Me.EnvioWizard.Controls.Add(Me.WizardEnvioFinEnvioWeb)
        Me.EnvioWizard.HeaderImage = My.Resources.Resources.IURE
        Me.EnvioWizard.Location = New System.Drawing.Point(0, 0)
        Me.EnvioWizard.Name = "EnvioWizard"
        Me.EnvioWizard.Pages.AddRange(New Galvelor.GARRATRA.Controles.Wizard.WizardPage() {Me.WizardEnvioPag1, Me.WizardEnvioPag2, Me.WizardPagConsultaEntrada, Me.WizardReferenciaFormulario, Me.WizardEnvioFinEnvioWeb, Me.WizardFinEnvioAplicacion, Me.WizardFinEnvioAplicacionIncorrecto})
        Me.EnvioWizard.Size = New System.Drawing.Size(529, 310)
        Me.EnvioWizard.TabIndex = 0
        '
        'WizardEnvioPag1
        '
        Me.WizardEnvioPag1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.WizardEnvioPag1.Controls.Add(Me.Pag1Text)
        Me.WizardEnvioPag1.Controls.Add(Me.Pag1GroupBox)
        Me.WizardEnvioPag1.Description = "Presentación telemática del formulario mediante un envío directo."
        Me.WizardEnvioPag1.Location = New System.Drawing.Point(0, 0)
        Me.WizardEnvioPag1.Name = "WizardEnvioPag1"
        Me.WizardEnvioPag1.Size = New System.Drawing.Size(529, 262)
        Me.WizardEnvioPag1.TabIndex = 10
        Me.WizardEnvioPag1.Title = "Presentación Telemática / Forma de envío"
        '
        'Pag1Text
        '
        Me.Pag1Text.Estado = Galvelor.GARRATRA.Controles.Estados.LECTURA
        Me.Pag1Text.Location = New System.Drawing.Point(32, 170)
        Me.Pag1Text.Multilinea = True
        Me.Pag1Text.Name = "Pag1Text"
        Me.Pag1Text.ReadOnly = True
        Me.Pag1Text.Size = New System.Drawing.Size(485, 73)
        Me.Pag1Text.TabIndex = 3
        Me.Pag1Text.TabStop = False
        '
        'Pag1GroupBox
        '
        Me.Pag1GroupBox.Controls.Add(Me.Pag1EnvioIE)
        Me.Pag1GroupBox.Controls.Add(Me.Pag1EnvioApp)
        Me.Pag1GroupBox.Location = New System.Drawing.Point(32, 72)
        Me.Pag1GroupBox.Name = "Pag1GroupBox"
        Me.Pag1GroupBox.Size = New System.Drawing.Size(307, 82)
        Me.Pag1GroupBox.TabIndex = 2
        Me.Pag1GroupBox.TabStop = False
        '
        'Pag1EnvioIE
        '
        Me.Pag1EnvioIE.AutoSize = True
        Me.Pag1EnvioIE.Enabled = False
        Me.Pag1EnvioIE.Location = New System.Drawing.Point(35, 48)
        Me.Pag1EnvioIE.Name = "Pag1EnvioIE"
        Me.Pag1EnvioIE.Size = New System.Drawing.Size(83, 17)
        Me.Pag1EnvioIE.TabIndex = 1
        Me.Pag1EnvioIE.Text = "Por el portal"
        Me.Pag1EnvioIE.UseVisualStyleBackColor = True
        Me.Pag1EnvioIE.Visible = False
        '
        'Pag1EnvioApp
        '
        Me.Pag1EnvioApp.AutoSize = True
        Me.Pag1EnvioApp.Checked = True
        Me.Pag1EnvioApp.Location = New System.Drawing.Point(35, 17)
        Me.Pag1EnvioApp.Name = "Pag1EnvioApp"
        Me.Pag1EnvioApp.Size = New System.Drawing.Size(59, 17)
        Me.Pag1EnvioApp.TabIndex = 0
        Me.Pag1EnvioApp.TabStop = True
        Me.Pag1EnvioApp.Text = "Directo"
        Me.Pag1EnvioApp.UseVisualStyleBackColor = True
        '
        'WizardFinEnvioAplicacionIncorrecto
        '
        Me.WizardFinEnvioAplicacionIncorrecto.BackColor = System.Drawing.SystemColors.ControlLight
        Me.WizardFinEnvioAplicacionIncorrecto.Controls.Add(Me.FinEnvioAplicacionIncorrectoLabel2)
        Me.WizardFinEnvioAplicacionIncorrecto.Controls.Add(Me.FinEnvioAplicacionIncorrectoText)
        Me.WizardFinEnvioAplicacionIncorrecto.Controls.Add(Me.FinEnvioAplicacionIncorrectoLabel1)
        Me.WizardFinEnvioAplicacionIncorrecto.Description = "Se ha detectado un error en el envío de los ficheros."
        Me.WizardFinEnvioAplicacionIncorrecto.Location = New System.Drawing.Point(0, 0)
        Me.WizardFinEnvioAplicacionIncorrecto.Name = "WizardFinEnvioAplicacionIncorrecto"
        Me.WizardFinEnvioAplicacionIncorrecto.Size = New System.Drawing.Size(529, 262)
        Me.WizardFinEnvioAplicacionIncorrecto.Style = Galvelor.GARRATRA.Controles.Wizard.WizardPageStyle.Finish
        Me.WizardFinEnvioAplicacionIncorrecto.TabIndex = 15
        Me.WizardFinEnvioAplicacionIncorrecto.Title = "Error en el envío."
        '
        'FinEnvioAplicacionIncorrectoLabel2
        '
        Me.FinEnvioAplicacionIncorrectoLabel2.Location = New System.Drawing.Point(23, 203)
        Me.FinEnvioAplicacionIncorrectoLabel2.Name = "FinEnvioAplicacionIncorrectoLabel2"
        Me.FinEnvioAplicacionIncorrectoLabel2.Size = New System.Drawing.Size(470, 38)
        Me.FinEnvioAplicacionIncorrectoLabel2.TabIndex = 8
        Me.FinEnvioAplicacionIncorrectoLabel2.Text = "Si el problema persiste, por favor póngase en contacto con nuestro soporte técnic" & _
    "o en el teléfono 900 000 000"
        '
        'FinEnvioAplicacionIncorrectoText
        '
        Me.FinEnvioAplicacionIncorrectoText.Estado = Galvelor.GARRATRA.Controles.Estados.LECTURA
        Me.FinEnvioAplicacionIncorrectoText.Location = New System.Drawing.Point(23, 109)
        Me.FinEnvioAplicacionIncorrectoText.Multilinea = True
        Me.FinEnvioAplicacionIncorrectoText.Name = "FinEnvioAplicacionIncorrectoText"
        Me.FinEnvioAplicacionIncorrectoText.ReadOnly = True
        Me.FinEnvioAplicacionIncorrectoText.Size = New System.Drawing.Size(489, 78)
        Me.FinEnvioAplicacionIncorrectoText.TabIndex = 7
        Me.FinEnvioAplicacionIncorrectoText.TabStop = False
        '
        'FinEnvioAplicacionIncorrectoLabel1
        '
        Me.FinEnvioAplicacionIncorrectoLabel1.AutoSize = True
        Me.FinEnvioAplicacionIncorrectoLabel1.Location = New System.Drawing.Point(23, 82)
        Me.FinEnvioAplicacionIncorrectoLabel1.Name = "FinEnvioAplicacionIncorrectoLabel1"
        Me.FinEnvioAplicacionIncorrectoLabel1.Size = New System.Drawing.Size(297, 13)
        Me.FinEnvioAplicacionIncorrectoLabel1.TabIndex = 6
        Me.FinEnvioAplicacionIncorrectoLabel1.Text = "El formulario no ha podido ser enviado por el siguiente error:"
        '
        'WizardFinEnvioAplicacion
        '
        Me.WizardFinEnvioAplicacion.BackColor = System.Drawing.SystemColors.ControlLight
        Me.WizardFinEnvioAplicacion.Controls.Add(Me.FinEnvioAplicacionLabel2)
        Me.WizardFinEnvioAplicacion.Controls.Add(Me.FinEnvioAplicacionText)
        Me.WizardFinEnvioAplicacion.Controls.Add(Me.FinEnvioAplicacionLabel1)
        Me.WizardFinEnvioAplicacion.Controls.Add(Me.FinEnvioAplicacionPathAcuse)
        Me.WizardFinEnvioAplicacion.Controls.Add(Me.FinEnvioAplicacionPathInstanciaHuella)
        Me.WizardFinEnvioAplicacion.Controls.Add(Me.FinEnvioAplicacionPDFAcuse)
        Me.WizardFinEnvioAplicacion.Controls.Add(Me.FinEnvioAplicacionPDFHuella)
        Me.WizardFinEnvioAplicacion.Description = "Se ha enviado con éxito el formulario y el Certificado de Aprobación de Formulario" & _
    "."
        Me.WizardFinEnvioAplicacion.Location = New System.Drawing.Point(0, 0)
        Me.WizardFinEnvioAplicacion.Name = "WizardFinEnvioAplicacion"
        Me.WizardFinEnvioAplicacion.Size = New System.Drawing.Size(428, 208)
        Me.WizardFinEnvioAplicacion.Style = Galvelor.GARRATRA.Controles.Wizard.WizardPageStyle.Finish
        Me.WizardFinEnvioAplicacion.TabIndex = 14
        Me.WizardFinEnvioAplicacion.Title = "Envío realizado correctamente"
        '
        'FinEnvioAplicacionLabel2
        '
        Me.FinEnvioAplicacionLabel2.Location = New System.Drawing.Point(23, 133)
        Me.FinEnvioAplicacionLabel2.Name = "FinEnvioAplicacionLabel2"
        Me.FinEnvioAplicacionLabel2.Size = New System.Drawing.Size(477, 44)
        Me.FinEnvioAplicacionLabel2.TabIndex = 6
        Me.FinEnvioAplicacionLabel2.Text = "Label"
        '
        'FinEnvioAplicacionText
        '
        Me.FinEnvioAplicacionText.Estado = Galvelor.GARRATRA.Controles.Estados.LECTURA
        Me.FinEnvioAplicacionText.Location = New System.Drawing.Point(23, 87)
        Me.FinEnvioAplicacionText.Multilinea = True
        Me.FinEnvioAplicacionText.Name = "FinEnvioAplicacionText"
        Me.FinEnvioAplicacionText.ReadOnly = True
        Me.FinEnvioAplicacionText.Size = New System.Drawing.Size(494, 38)
        Me.FinEnvioAplicacionText.TabIndex = 5
        Me.FinEnvioAplicacionText.TabStop = False
        '
        'FinEnvioAplicacionLabel1
        '
        Me.FinEnvioAplicacionLabel1.AutoSize = True
        Me.FinEnvioAplicacionLabel1.Location = New System.Drawing.Point(23, 69)
        Me.FinEnvioAplicacionLabel1.Name = "FinEnvioAplicacionLabel1"
        Me.FinEnvioAplicacionLabel1.Size = New System.Drawing.Size(265, 13)
        Me.FinEnvioAplicacionLabel1.TabIndex = 4
        Me.FinEnvioAplicacionLabel1.Text = "El formulario se ha enviado con el siguiente resultado:"
        '
        'FinEnvioAplicacionPathAcuse
        '
        Me.FinEnvioAplicacionPathAcuse.Location = New System.Drawing.Point(200, 224)
        Me.FinEnvioAplicacionPathAcuse.Name = "FinEnvioAplicacionPathAcuse"
        Me.FinEnvioAplicacionPathAcuse.Size = New System.Drawing.Size(317, 33)
        Me.FinEnvioAplicacionPathAcuse.TabIndex = 3
        Me.FinEnvioAplicacionPathAcuse.Text = "Acuse"
        '
        'FinEnvioAplicacionPathInstanciaHuella
        '
        Me.FinEnvioAplicacionPathInstanciaHuella.Location = New System.Drawing.Point(200, 185)
        Me.FinEnvioAplicacionPathInstanciaHuella.Name = "FinEnvioAplicacionPathInstanciaHuella"
        Me.FinEnvioAplicacionPathInstanciaHuella.Size = New System.Drawing.Size(317, 33)
        Me.FinEnvioAplicacionPathInstanciaHuella.TabIndex = 2
        Me.FinEnvioAplicacionPathInstanciaHuella.Text = "Huella"
        '
        'FinEnvioAplicacionPDFAcuse
        '
        Me.FinEnvioAplicacionPDFAcuse.CausesValidation = False
        Me.FinEnvioAplicacionPDFAcuse.Location = New System.Drawing.Point(23, 224)
        Me.FinEnvioAplicacionPDFAcuse.Name = "FinEnvioAplicacionPDFAcuse"
        Me.FinEnvioAplicacionPDFAcuse.Size = New System.Drawing.Size(171, 33)
        Me.FinEnvioAplicacionPDFAcuse.TabIndex = 1
        Me.FinEnvioAplicacionPDFAcuse.Text = "Abrir PDF Acuse de recibo"
        Me.FinEnvioAplicacionPDFAcuse.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.AccionUsuario
        '
        'FinEnvioAplicacionPDFHuella
        '
        Me.FinEnvioAplicacionPDFHuella.CausesValidation = False
        Me.FinEnvioAplicacionPDFHuella.Location = New System.Drawing.Point(23, 185)
        Me.FinEnvioAplicacionPDFHuella.Name = "FinEnvioAplicacionPDFHuella"
        Me.FinEnvioAplicacionPDFHuella.Size = New System.Drawing.Size(171, 33)
        Me.FinEnvioAplicacionPDFHuella.TabIndex = 0
        Me.FinEnvioAplicacionPDFHuella.Text = "Abrir PDF Instancia-Huella"
        Me.FinEnvioAplicacionPDFHuella.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.AccionUsuario
        '
        'WizardEnvioFinEnvioWeb
        '
        Me.WizardEnvioFinEnvioWeb.BackColor = System.Drawing.SystemColors.ControlLight
        Me.WizardEnvioFinEnvioWeb.Controls.Add(Me.PagFinEnvioWebLabel2)
        Me.WizardEnvioFinEnvioWeb.Controls.Add(Me.PagFinEnvioWebFicheros)
        Me.WizardEnvioFinEnvioWeb.Controls.Add(Me.PagFinEnvioWebLabel1)
        Me.WizardEnvioFinEnvioWeb.Description = "Al pulsar 'Finalizar' se abrirá Internet Explorer para transmitir al portal web de" & _
    " Registradores" & Global.Microsoft.VisualBasic.ChrW(10) & "el formulario."
        Me.WizardEnvioFinEnvioWeb.Location = New System.Drawing.Point(0, 0)
        Me.WizardEnvioFinEnvioWeb.Name = "WizardEnvioFinEnvioWeb"
        Me.WizardEnvioFinEnvioWeb.Size = New System.Drawing.Size(428, 208)
        Me.WizardEnvioFinEnvioWeb.Style = Galvelor.GARRATRA.Controles.Wizard.WizardPageStyle.Finish
        Me.WizardEnvioFinEnvioWeb.TabIndex = 12
        Me.WizardEnvioFinEnvioWeb.Title = "Acceso al portal web"
        '
        'PagFinEnvioWebLabel2
        '
        Me.PagFinEnvioWebLabel2.Location = New System.Drawing.Point(30, 203)
        Me.PagFinEnvioWebLabel2.Name = "PagFinEnvioWebLabel2"
        Me.PagFinEnvioWebLabel2.Size = New System.Drawing.Size(470, 38)
        Me.PagFinEnvioWebLabel2.TabIndex = 2
        Me.PagFinEnvioWebLabel2.Text = "Recuerde que para acceder al servicio debe disponer de un certificado digital de " & _
    "firma y estar abonado al portal."
        '
        'PagFinEnvioWebFicheros
        '
        Me.PagFinEnvioWebFicheros.Estado = Galvelor.GARRATRA.Controles.Estados.LECTURA
        Me.PagFinEnvioWebFicheros.Location = New System.Drawing.Point(30, 122)
        Me.PagFinEnvioWebFicheros.Multilinea = True
        Me.PagFinEnvioWebFicheros.Name = "PagFinEnvioWebFicheros"
        Me.PagFinEnvioWebFicheros.ReadOnly = True
        Me.PagFinEnvioWebFicheros.Size = New System.Drawing.Size(487, 67)
        Me.PagFinEnvioWebFicheros.TabIndex = 1
        Me.PagFinEnvioWebFicheros.TabStop = False
        '
        'PagFinEnvioWebLabel1
        '
        Me.PagFinEnvioWebLabel1.AutoSize = True
        Me.PagFinEnvioWebLabel1.Location = New System.Drawing.Point(30, 91)
        Me.PagFinEnvioWebLabel1.Name = "PagFinEnvioWebLabel1"
        Me.PagFinEnvioWebLabel1.Size = New System.Drawing.Size(140, 13)
        Me.PagFinEnvioWebLabel1.TabIndex = 0
        Me.PagFinEnvioWebLabel1.Text = "Se transmitirán los ficheros:"
        '
        'WizardReferenciaFormulario
        '
        Me.WizardReferenciaFormulario.Controls.Add(Me.LabelReferencia)
        Me.WizardReferenciaFormulario.Controls.Add(Me.Label2)
        Me.WizardReferenciaFormulario.Controls.Add(Me.ReferenciaTextBox)
        Me.WizardReferenciaFormulario.Description = "Introduzca el código de referencia del formulario"
        Me.WizardReferenciaFormulario.Location = New System.Drawing.Point(0, 0)
        Me.WizardReferenciaFormulario.Name = "WizardReferenciaFormulario"
        Me.WizardReferenciaFormulario.Size = New System.Drawing.Size(529, 262)
        Me.WizardReferenciaFormulario.TabIndex = 16
        Me.WizardReferenciaFormulario.Title = "Referencia del formulario "
        '
        'LabelReferencia
        '
        Me.LabelReferencia.Location = New System.Drawing.Point(13, 181)
        Me.LabelReferencia.Name = "LabelReferencia"
        Me.LabelReferencia.Size = New System.Drawing.Size(505, 58)
        Me.LabelReferencia.TabIndex = 5
        Me.LabelReferencia.Text = resources.GetString("LabelReferencia.Text")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Código de referencia del formulario:"
        '
        'ReferenciaTextBox
        '
        Me.ReferenciaTextBox.Location = New System.Drawing.Point(195, 114)
        Me.ReferenciaTextBox.LongitudMaxima = 35
        Me.ReferenciaTextBox.Name = "ReferenciaTextBox"
        Me.ReferenciaTextBox.Size = New System.Drawing.Size(278, 21)
        Me.ReferenciaTextBox.TabIndex = 0
        '
        'WizardPagConsultaEntrada
        '
        Me.WizardPagConsultaEntrada.BackColor = System.Drawing.SystemColors.ControlLight
        Me.WizardPagConsultaEntrada.Controls.Add(Me.Label1)
        Me.WizardPagConsultaEntrada.Controls.Add(Me.PagConsultaEntradaGroupBox1)
        Me.WizardPagConsultaEntrada.Description = "Introduzca los datos de entrada del formulario a subsanar."
        Me.WizardPagConsultaEntrada.Location = New System.Drawing.Point(0, 0)
        Me.WizardPagConsultaEntrada.Name = "WizardPagConsultaEntrada"
        Me.WizardPagConsultaEntrada.Size = New System.Drawing.Size(529, 262)
        Me.WizardPagConsultaEntrada.TabIndex = 0
        Me.WizardPagConsultaEntrada.Title = "Envio de Subsanación de formulario"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 203)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(505, 46)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'PagConsultaEntradaGroupBox1
        '
        Me.PagConsultaEntradaGroupBox1.Controls.Add(Me.PagConsultaEntradaLibroText)
        Me.PagConsultaEntradaGroupBox1.Controls.Add(Me.Label3)
        Me.PagConsultaEntradaGroupBox1.Controls.Add(Me.PagConsultaEntradaEjercicioText)
        Me.PagConsultaEntradaGroupBox1.Controls.Add(Me.PagConsultaEntradaNumEntradaText)
        Me.PagConsultaEntradaGroupBox1.Controls.Add(Me.PagConsultaEntradaLabel2)
        Me.PagConsultaEntradaGroupBox1.Controls.Add(Me.PagConsultaEntradaLabel1)
        Me.PagConsultaEntradaGroupBox1.Location = New System.Drawing.Point(39, 79)
        Me.PagConsultaEntradaGroupBox1.Name = "PagConsultaEntradaGroupBox1"
        Me.PagConsultaEntradaGroupBox1.Size = New System.Drawing.Size(304, 113)
        Me.PagConsultaEntradaGroupBox1.TabIndex = 0
        Me.PagConsultaEntradaGroupBox1.TabStop = False
        Me.PagConsultaEntradaGroupBox1.Text = "Subsanación de formulario"
        '
        'PagConsultaEntradaLibroText
        '
        Me.PagConsultaEntradaLibroText.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.SIEMPRE
        Me.PagConsultaEntradaLibroText.Enabled = False
        Me.PagConsultaEntradaLibroText.Location = New System.Drawing.Point(143, 25)
        Me.PagConsultaEntradaLibroText.LongitudMaxima = 4
        Me.PagConsultaEntradaLibroText.Name = "PagConsultaEntradaLibroText"
        Me.PagConsultaEntradaLibroText.SeparadorMiles = False
        Me.PagConsultaEntradaLibroText.Size = New System.Drawing.Size(58, 21)
        Me.PagConsultaEntradaLibroText.TabIndex = 1
        Me.PagConsultaEntradaLibroText.Text = "2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Libro:"
        '
        'PagConsultaEntradaEjercicioText
        '
        Me.PagConsultaEntradaEjercicioText.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.SIEMPRE
        Me.PagConsultaEntradaEjercicioText.Location = New System.Drawing.Point(143, 52)
        Me.PagConsultaEntradaEjercicioText.LongitudMaxima = 4
        Me.PagConsultaEntradaEjercicioText.Name = "PagConsultaEntradaEjercicioText"
        Me.PagConsultaEntradaEjercicioText.SeparadorMiles = False
        Me.PagConsultaEntradaEjercicioText.Size = New System.Drawing.Size(100, 21)
        Me.PagConsultaEntradaEjercicioText.TabIndex = 3
        '
        'PagConsultaEntradaNumEntradaText
        '
        Me.PagConsultaEntradaNumEntradaText.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.SIEMPRE
        Me.PagConsultaEntradaNumEntradaText.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.PagConsultaEntradaNumEntradaText.Location = New System.Drawing.Point(143, 78)
        Me.PagConsultaEntradaNumEntradaText.LongitudMaxima = 10
        Me.PagConsultaEntradaNumEntradaText.Name = "PagConsultaEntradaNumEntradaText"
        Me.PagConsultaEntradaNumEntradaText.SeparadorMiles = False
        Me.PagConsultaEntradaNumEntradaText.Size = New System.Drawing.Size(100, 21)
        Me.PagConsultaEntradaNumEntradaText.TabIndex = 5
        '
        'PagConsultaEntradaLabel2
        '
        Me.PagConsultaEntradaLabel2.AutoSize = True
        Me.PagConsultaEntradaLabel2.Location = New System.Drawing.Point(20, 55)
        Me.PagConsultaEntradaLabel2.Name = "PagConsultaEntradaLabel2"
        Me.PagConsultaEntradaLabel2.Size = New System.Drawing.Size(106, 13)
        Me.PagConsultaEntradaLabel2.TabIndex = 2
        Me.PagConsultaEntradaLabel2.Text = "Ejercicio de entrada:"
        '
        'PagConsultaEntradaLabel1
        '
        Me.PagConsultaEntradaLabel1.AutoSize = True
        Me.PagConsultaEntradaLabel1.Location = New System.Drawing.Point(20, 82)
        Me.PagConsultaEntradaLabel1.Name = "PagConsultaEntradaLabel1"
        Me.PagConsultaEntradaLabel1.Size = New System.Drawing.Size(104, 13)
        Me.PagConsultaEntradaLabel1.TabIndex = 4
        Me.PagConsultaEntradaLabel1.Text = "Número de entrada:"
        '
        'WizardEnvioPag2
        '
        Me.WizardEnvioPag2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.WizardEnvioPag2.Controls.Add(Me.Pag2Text)
        Me.WizardEnvioPag2.Controls.Add(Me.Pag2GroupBox)
        Me.WizardEnvioPag2.Description = "Presentación del formulario."
        Me.WizardEnvioPag2.Location = New System.Drawing.Point(0, 0)
        Me.WizardEnvioPag2.Name = "WizardEnvioPag2"
        Me.WizardEnvioPag2.Size = New System.Drawing.Size(529, 262)
        Me.WizardEnvioPag2.TabIndex = 11
        Me.WizardEnvioPag2.Title = "Tipo de envío"
        '
        'Pag2Text
        '
        Me.Pag2Text.Estado = Galvelor.GARRATRA.Controles.Estados.LECTURA
        Me.Pag2Text.Location = New System.Drawing.Point(33, 170)
        Me.Pag2Text.Multilinea = True
        Me.Pag2Text.Name = "Pag2Text"
        Me.Pag2Text.ReadOnly = True
        Me.Pag2Text.Size = New System.Drawing.Size(484, 73)
        Me.Pag2Text.TabIndex = 5
        Me.Pag2Text.TabStop = False
        '
        'Pag2GroupBox
        '
        Me.Pag2GroupBox.Controls.Add(Me.Pag2Subsanacion)
        Me.Pag2GroupBox.Controls.Add(Me.Pag2PrimerEnvio)
        Me.Pag2GroupBox.Location = New System.Drawing.Point(32, 72)
        Me.Pag2GroupBox.Name = "Pag2GroupBox"
        Me.Pag2GroupBox.Size = New System.Drawing.Size(307, 82)
        Me.Pag2GroupBox.TabIndex = 4
        Me.Pag2GroupBox.TabStop = False
        '
        'Pag2Subsanacion
        '
        Me.Pag2Subsanacion.AutoSize = True
        Me.Pag2Subsanacion.Location = New System.Drawing.Point(35, 48)
        Me.Pag2Subsanacion.Name = "Pag2Subsanacion"
        Me.Pag2Subsanacion.Size = New System.Drawing.Size(211, 17)
        Me.Pag2Subsanacion.TabIndex = 1
        Me.Pag2Subsanacion.Text = "Subsanación de un formulario anterior."
        Me.Pag2Subsanacion.UseVisualStyleBackColor = True
        '
        'Pag2PrimerEnvio
        '
        Me.Pag2PrimerEnvio.AutoSize = True
        Me.Pag2PrimerEnvio.Checked = True
        Me.Pag2PrimerEnvio.Location = New System.Drawing.Point(35, 17)
        Me.Pag2PrimerEnvio.Name = "Pag2PrimerEnvio"
        Me.Pag2PrimerEnvio.Size = New System.Drawing.Size(187, 17)
        Me.Pag2PrimerEnvio.TabIndex = 0
        Me.Pag2PrimerEnvio.TabStop = True
        Me.Pag2PrimerEnvio.Text = "Presentación inicial del formulario."
        Me.Pag2PrimerEnvio.UseVisualStyleBackColor = True
        '
        'FrmEnvioWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 310)
        Me.Controls.Add(Me.EnvioWizard)
        Me.Name = "FrmEnvioWizard"
        Me.ShowIcon = False
        Me.Text = "Envío formulario"
        Me.EnvioWizard.ResumeLayout(False)
        Me.WizardEnvioPag1.ResumeLayout(False)
        Me.Pag1GroupBox.ResumeLayout(False)
        Me.Pag1GroupBox.PerformLayout()
        Me.WizardFinEnvioAplicacionIncorrecto.ResumeLayout(False)
        Me.WizardFinEnvioAplicacionIncorrecto.PerformLayout()
        Me.WizardFinEnvioAplicacion.ResumeLayout(False)
        Me.WizardFinEnvioAplicacion.PerformLayout()
        Me.WizardEnvioFinEnvioWeb.ResumeLayout(False)
        Me.WizardEnvioFinEnvioWeb.PerformLayout()
        Me.WizardReferenciaFormulario.ResumeLayout(False)
        Me.WizardReferenciaFormulario.PerformLayout()
        Me.WizardPagConsultaEntrada.ResumeLayout(False)
        Me.PagConsultaEntradaGroupBox1.ResumeLayout(False)
        Me.PagConsultaEntradaGroupBox1.PerformLayout()
        Me.WizardEnvioPag2.ResumeLayout(False)
        Me.Pag2GroupBox.ResumeLayout(False)
        Me.Pag2GroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents EnvioWizard As Galvelor.GARRATRA.Controles.Wizard.Wizard
    Friend WithEvents WizardEnvioPag1 As Galvelor.GARRATRA.Controles.Wizard.WizardPage
    Friend WithEvents Pag1Text As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents Pag1GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Pag1EnvioIE As System.Windows.Forms.RadioButton
    Friend WithEvents Pag1EnvioApp As System.Windows.Forms.RadioButton
    Friend WithEvents WizardEnvioPag2 As Galvelor.GARRATRA.Controles.Wizard.WizardPage
    Friend WithEvents Pag2Text As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents Pag2GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Pag2Subsanacion As System.Windows.Forms.RadioButton
    Friend WithEvents Pag2PrimerEnvio As System.Windows.Forms.RadioButton
    Friend WithEvents WizardEnvioFinEnvioWeb As Galvelor.GARRATRA.Controles.Wizard.WizardPage
    Friend WithEvents PagFinEnvioWebFicheros As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents PagFinEnvioWebLabel1 As System.Windows.Forms.Label
    Friend WithEvents PagFinEnvioWebLabel2 As System.Windows.Forms.Label
    Friend WithEvents WizardFinEnvioAplicacion As Galvelor.GARRATRA.Controles.Wizard.WizardPage
    Friend WithEvents FinEnvioAplicacionPDFAcuse As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents FinEnvioAplicacionPDFHuella As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents WizardPagConsultaEntrada As Galvelor.GARRATRA.Controles.Wizard.WizardPage
    Friend WithEvents PagConsultaEntradaGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PagConsultaEntradaEjercicioText As Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico
    Friend WithEvents PagConsultaEntradaNumEntradaText As Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico
    Friend WithEvents PagConsultaEntradaLabel2 As System.Windows.Forms.Label
    Friend WithEvents PagConsultaEntradaLabel1 As System.Windows.Forms.Label
    Friend WithEvents WizardFinEnvioAplicacionIncorrecto As Galvelor.GARRATRA.Controles.Wizard.WizardPage
    Friend WithEvents FinEnvioAplicacionPathAcuse As System.Windows.Forms.Label
    Friend WithEvents FinEnvioAplicacionPathInstanciaHuella As System.Windows.Forms.Label
    Friend WithEvents FinEnvioAplicacionText As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents FinEnvioAplicacionLabel1 As System.Windows.Forms.Label
    Friend WithEvents FinEnvioAplicacionIncorrectoText As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents FinEnvioAplicacionIncorrectoLabel1 As System.Windows.Forms.Label
    Friend WithEvents PagConsultaEntradaLibroText As Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FinEnvioAplicacionIncorrectoLabel2 As System.Windows.Forms.Label
    Friend WithEvents FinEnvioAplicacionLabel2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WizardReferenciaFormulario As Galvelor.GARRATRA.Controles.Wizard.WizardPage
    Friend WithEvents ReferenciaTextBox As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelReferencia As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
End Namespace
