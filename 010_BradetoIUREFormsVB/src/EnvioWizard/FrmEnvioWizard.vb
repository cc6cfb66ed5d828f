' Runs a step-by-step wizard that submits a prepared form package (the ZIP, plus the PDF when
' TelematicaCompleta is set) to a presentation portal. It can send from inside the application, or
' it can open Internet Explorer with the file paths in the query string. Before showing the form,
' the caller sets PathZip, PathPdf and TelematicaCompleta, and also InfoRespuesta for a resend.
' BeforeSwitchPages chooses the next page and calls RealizarEnvio or RealizarReEnvio, which fill
' mensajeRetornoAPIRenterix and pathPDFAcuse. AfterSwitchPages then shows those results and, on
' the success page, persists an InfEnvio record. The fields strReferencia, ejer and numentrada are
' shared across page changes, and PresentacionTelematicaCorrecta carries the outcome back to the
' caller.
Imports Galvelor.GARRATRA.Controles
Imports Bradeto.IURE.Entidades
Imports System.Web
Imports System.Text
Imports Bradeto.IURE.Comunes.DataSets

Namespace EnvioWizard
Public Class FrmEnvioWizard

    ''' <summary>
    ''' When True, both the ZIP and the PDF go to the portal. It selects the file list on the web
    ''' page, the success page texts, and whether RealizarEnvio passes the PDF path to
    ''' CrearXMLCuentas.
    ''' </summary>
    Public Property TelematicaCompleta() As Boolean
        Get
            Return telematicaCompletaValue
        End Get
        Set(ByVal value As Boolean)
            telematicaCompletaValue = value
        End Set
    End Property
    Private telematicaCompletaValue As Boolean
    ''' <summary>
    ''' RealizarEnvio uses the directory of this path as its working folder for the request and
    ''' return XML files, and EnviarWEB puts the full path in the portal URL.
    ''' </summary>
    Public Property PathZip() As String
        Get
            Return pathZipValue
        End Get
        Set(ByVal value As String)
            pathZipValue = value
        End Set
    End Property
    Private pathZipValue As String

    Public Property PathPdf() As String
        Get
            Return pathPdfValue
        End Get
        Set(ByVal value As String)
            pathPdfValue = value
        End Set
    End Property
    Private pathPdfValue As String
    ''' <summary>
    ''' Outcome read by the caller. It becomes True only when a send or resend succeeds, or when
    ''' EnviarWEB launches the browser, and the Cancel handler sets it to False.
    ''' </summary>
    Public Property PresentacionTelematicaCorrecta() As Boolean
        Get
            Return PresentacionTelematicaCorrectaValue
        End Get
        Set(ByVal value As Boolean)
            PresentacionTelematicaCorrectaValue = value
        End Set
    End Property
    Private PresentacionTelematicaCorrectaValue As Boolean
    ''' <summary>
    ''' Must be set before leaving page 1 forward when EsReenvio is True, because the resend reads
    ''' the DPR ZIP name and the confirmed presenter data from it.
    ''' </summary>
    Public Property InfoRespuesta() As BradeTo.D2.Utiles.InfoRespuesta
        Get
            Return InfoRespuestaValue
        End Get
        Set(ByVal value As BradeTo.D2.Utiles.InfoRespuesta)
            InfoRespuestaValue = value
        End Set
    End Property
    Private InfoRespuestaValue As BradeTo.D2.Utiles.InfoRespuesta

    ''' <summary>
    ''' When True, moving forward from page 1 performs the resend at once and skips the remaining
    ''' pages.
    ''' </summary>
    Public Property EsReenvio() As Boolean
        Get
            Return esReenvioValue
        End Get
        Set(ByVal value As Boolean)
            esReenvioValue = value
        End Set
    End Property
    Private esReenvioValue As Boolean

    Private FormularioActual As Bradeto.IURE.Entidades.Formulario
    Private PruebasEnvio As Boolean
    Private urlPresentacion As String
    ''' <summary>
    ''' Besides storing the name, the setter retitles the window, so a value "X" gives the title
    ''' "Envío formulario X".
    ''' </summary>
    Public Property NombreFormulario() As String
        Get
            Return nombreFormularioValue
        End Get
        Set(ByVal value As String)
            nombreFormularioValue = value
            Me.Text = "Envío formulario " & value
        End Set
    End Property
    Private nombreFormularioValue As String

    ''' <summary>
    ''' Construtor con los datos que habrá que enviar por pantalla
    ''' </summary>
    ''' <param name="f">Formulario a presentar</param>
    ''' <param name="PE">True: pruebas.False: Producción</param>
    ''' <param name="url">Url de presentacion</param>
    ''' <param name="reenvio">Indica que ya se ha realizado una primera presentación,  por lo que se intenta realizar un relistado o reenvío</param>
    Public Sub New(ByVal f As Bradeto.IURE.Entidades.Formulario, ByVal PE As Boolean, ByVal url As String, ByVal reenvio As Boolean)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()
        Me.FormularioActual = f
        Me.PruebasEnvio = PE
        Me.urlPresentacion = url
        Me.EsReenvio = reenvio
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        clsXmlCORPMEeDoc.InicializarVariablesEnvio(FormularioActual.Tipo)
    End Sub

#Region "Página 1. Elección tipo de envío telemático."


    ''' <summary>
    ''' The two options are kept mutually exclusive by hand. Clearing the other box raises its
    ''' handler, but that handler acts only when its box is checked, so the exchange stops after one
    ''' step.
    ''' </summary>
    Private Sub Pag1EnvioApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pag1EnvioApp.CheckedChanged
        If Pag1EnvioApp.Checked Then
            If Pag1EnvioIE.Checked Then Pag1EnvioIE.Checked = False
            Pag1Text.Text = "Para realizar la presentación telemática deberá estar abonado al portal www.portal-cuentas.example, disponer de un certificado de firma válido y de acceso a internet desde esta aplicación."
        End If
    End Sub

    Private Sub Pag1EnvioIE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pag1EnvioIE.CheckedChanged
        If Pag1EnvioIE.Checked Then
            If Pag1EnvioApp.Checked Then Pag1EnvioApp.Checked = False
            Pag1Text.Text = "Para realizar la presentación telemática a través de Internet Explorer, deberá estar abonado al portal www.portal-cuentas.example, disponer de un certificado de firma válido y de acceso a internet desde el propio Internet Explorer."
        End If
    End Sub

#End Region


#Region "Página 2. Elección forma envío. Primer envío o Subsanación"

    ''' <summary>
    ''' Same exclusivity rule as on page 1. A first send needs no explanation text, so Pag2Text is
    ''' emptied.
    ''' </summary>
    Private Sub Pag2PrimerEnvio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pag2PrimerEnvio.CheckedChanged
        If Pag2PrimerEnvio.Checked Then
            If Pag2Subsanacion.Checked Then Pag2Subsanacion.Checked = False
            Pag2Text.Text = String.Empty
        End If
    End Sub

    Private Sub Pag2Subsanacion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pag2Subsanacion.CheckedChanged
        If Pag2Subsanacion.Checked Then
            If Pag2PrimerEnvio.Checked Then Pag2PrimerEnvio.Checked = False
            ' Chr(13) alone is used as the line break inside the label text.
            Pag2Text.Text = "Para subsanar un envío anterior calificado con defectos, debe introducir el número de entrada del primer envío." & Chr(13)
            Pag2Text.Text += "Puede encontrar los datos del número de entrada en el acuse de recibo del primer envío."
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Fills in each page after it becomes current, using values that BeforeSwitchPages and the
    ''' send methods stored in fields beforehand.
    ''' </summary>
    Private Sub EnvioWizard_AfterSwitchPages(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Wizard.Wizard.AfterSwitchPagesEventArgs) Handles EnvioWizard.AfterSwitchPages
        If EnvioWizard.SelectedPage Is WizardReferenciaFormulario Then
            ReferenciaTextBox.Select()
        End If
        'Pagina envío web
        If EnvioWizard.SelectedPage Is WizardEnvioFinEnvioWeb Then
            If Me.TelematicaCompleta Then
                'Se deben transmitir los 2 ficheros zip y pdf
                Me.PagFinEnvioWebLabel1.Text = "Se transmitirán los ficheros:"
                ' CR LF puts each file path on its own line.
                Me.PagFinEnvioWebFicheros.Text = Me.PathZip & Chr(13) & Chr(10) & Me.PathPdf
            Else
                'NO se transmitirá el fichero PDF Instancia-Huella. SOLO el ZIP
                Me.PagFinEnvioWebLabel1.Text = "Se transmitirá el fichero:"
                Me.PagFinEnvioWebFicheros.Text = Me.PathZip
            End If
            ' Next is turned off on the web page; EnvioWizard_Finish does the browser send while
            ' this page is selected.
            EnvioWizard.NextEnabled = False

        End If
        If EnvioWizard.SelectedPage Is WizardFinEnvioAplicacion Then
            ' Both Back and Next are turned off on the result pages because the send has already
            ' taken place.
            EnvioWizard.BackEnabled = False
            EnvioWizard.NextEnabled = False
            ' This text is the portal's reply, or the exception text, stored by RealizarEnvio or
            ' RealizarReEnvio.
            FinEnvioAplicacionText.Text = Me.mensajeRetornoAPIRenterix
            'MODIFICADO Doble envio
            If Me.TelematicaCompleta Then
                Me.WizardFinEnvioAplicacion.Description = "Se ha enviado con éxito el formulario y el Certificado de Aprobación de Formulario."
                Me.FinEnvioAplicacionLabel2.Text = ""
                Me.FinEnvioAplicacionPathInstanciaHuella.Text = String.Empty
                ' The PDF was already transmitted, so the button that opens it locally is hidden
                ' and disabled.
                Me.FinEnvioAplicacionPDFHuella.Visible = False
                Me.FinEnvioAplicacionPDFHuella.Enabled = False
            Else
                Me.WizardFinEnvioAplicacion.Description = "Se ha enviado con éxito el formulario."
                Me.FinEnvioAplicacionLabel2.Text = "Recuerde enviar por correo certificado o presentar en el Registro el Certificado de Aprobación de Formulario, Instancia de Presentación, Huella Digital y el Acuse de Recibo de la presentación telemática."
                Me.FinEnvioAplicacionPathInstanciaHuella.Text = Me.PathPdf
                Me.FinEnvioAplicacionPDFHuella.Visible = True
                Me.FinEnvioAplicacionPDFHuella.Enabled = True
            End If
            FinEnvioAplicacionPathAcuse.Text = Me.pathPDFAcuse

            ' ejer, numentrada and strReferencia hold whatever the earlier pages left. On the
            ' resend route no page sets them, so they keep their initial values 0, "0" and an
            ' empty string.
            GuardardatosInfoEnvio(Me.mensajeRetornoAPIRenterix, Me.pathPDFAcuse, Me.ejer, Me.numentrada, Me.strReferencia, TelematicaCompleta, Me.PathPdf, Me.PathZip)

        End If
        If EnvioWizard.SelectedPage Is WizardFinEnvioAplicacionIncorrecto Then
            EnvioWizard.BackEnabled = False
            EnvioWizard.NextEnabled = False

            FinEnvioAplicacionIncorrectoText.Text = Me.mensajeRetornoAPIRenterix
        End If
    End Sub

    ''' <summary>
    ''' Set by the two send methods and read by AfterSwitchPages and the acuse button.
    ''' pathZipRetorno is only used to copy the returned ZIP.
    ''' </summary>
    Private mensajeRetornoAPIRenterix As String = String.Empty
    Private pathPDFAcuse As String = String.Empty
    Private pathZipRetorno As String = String.Empty
    ''' <summary>
    ''' Persiste información sobre el envío 
    ''' </summary>
    Private Sub GuardardatosInfoEnvio(ByVal mensajeRetornoAPIRenterix As String, ByVal pathPDFAcuse As String, ByVal ejer As Integer, numentrada As String, strReferencia As String, teleCompleta As Boolean, pathPDfHuella As String, ByVal PathZip As String)
        'Guardar los datos del envío en la propiedad FormularioActual.InfoEnvio 
        Dim infEnv As New Bradeto.IURE.Utiles.InfEnvio

        infEnv.Enviado = True
        infEnv.FechaEnvio = DateTime.Now

        ' Subsanación is inferred from the year alone. The first-send route sets ejer to 0, which
        ' gives False, and any positive parsed year gives True.
        infEnv.Subsanacion = (ejer > 0)
        infEnv.EjerEntradaSubsanacion = ejer
        infEnv.NumEntradaSubsanacion = numentrada

        infEnv.PathPdfAcuse = pathPDFAcuse

        infEnv.MensajeAPIRenterix = mensajeRetornoAPIRenterix
        infEnv.Referencia = strReferencia
        infEnv.Telematicacompleta = teleCompleta
        infEnv.PathPdfHuella = pathPDfHuella

        infEnv.PathZip = PathZip

        ' The record is attached to the form first and then written to RutaFicheroInfoEnvio, so
        ' the in-memory form and the file hold the same data.
        FormularioActual.InfoEnvio = infEnv
        infEnv.Serializar(FormularioActual.RutaFicheroInfoEnvio)

    End Sub
    ''' <summary>
    ''' Registration entry data shared across page changes. numentrada stays text, and "0" together
    ''' with ejer = 0 means there is no previous entry.
    ''' </summary>
    Private strReferencia As String = String.Empty
    Private ejer As Integer = 0
    Private numentrada As String = "0"

    ''' <summary>
    ''' Runs before each page change and routes by overwriting e.NewIndex, or by setting e.Cancel to
    ''' stay on the page. SelectedPage is still the page being left, and the send and resend run
    ''' synchronously inside this handler.
    ''' </summary>
    Private Sub EnvioWizard_BeforeSwitchPages(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Wizard.Wizard.BeforeSwitchPagesEventArgs) Handles EnvioWizard.BeforeSwitchPages


        'PAGINA 1-2
        If EnvioWizard.SelectedPage Is Me.WizardEnvioPag1 Then
            ' Only forward moves from page 1 are rerouted; Back keeps the wizard's default target.
            If e.NewIndex > e.OldIndex Then

                'Página 1
                If Pag1EnvioIE.Checked Then
                    'El envío se realiza por pantalla y no desde la aplicación.
                    e.NewIndex = EnvioWizard.Pages.IndexOf(WizardEnvioFinEnvioWeb)
                End If
                ' This check runs after the browser check, so when EsReenvio is True the resend
                ' result overrides the web route.
                If Me.EsReenvio Then
                    If RealizarReEnvio(Me.InfoRespuesta) Then
                        e.NewIndex = EnvioWizard.Pages.IndexOf(WizardFinEnvioAplicacion)
                        Me.PresentacionTelematicaCorrecta = True
                    Else
                        e.NewIndex = EnvioWizard.Pages.IndexOf(WizardFinEnvioAplicacionIncorrecto)
                        Me.PresentacionTelematicaCorrecta = False
                    End If
                End If

            End If
        End If

        'PAGINAS 2-7 SI SE CANCELA EL ENVIO POR WEB
        If EnvioWizard.SelectedPage Is Me.WizardEnvioFinEnvioWeb Then
            ' Going back from the web page always returns to page 1, past any pages in between.
            If e.NewIndex < e.OldIndex Then
                e.NewIndex = EnvioWizard.Pages.IndexOf(WizardEnvioPag1)
            End If
        End If


        'PAGINA 5
        If EnvioWizard.SelectedPage Is Me.WizardEnvioPag2 Then
            ' Forward from page 2. A first send jumps straight to the reference page, and a
            ' subsanación keeps NewIndex so the wizard moves to the next page in its order.
            If e.NewIndex > e.OldIndex Then
                'Botón ADELANTE página 5
                If Pag2PrimerEnvio.Checked Then
                    'Es el primer envío. No hay información del registro de entrada
                    ejer = 0
                    numentrada = "0"
                    'Siempre ir a la página de Referencia. Pasar la de la consulta si se salta esa.
                    e.NewIndex = EnvioWizard.Pages.IndexOf(WizardReferenciaFormulario)

                    ' The default reference is generated only while none is stored, so a reference
                    ' typed earlier and kept in strReferencia survives later visits.
                    If strReferencia = "" Then
                        strReferencia = FormularioActual.ObtenerNombreXMLEnvio(False)
                    End If

                    ReferenciaTextBox.Text = strReferencia

                Else
                    PagConsultaEntradaLibroText.Text = clsXmlCORPMEeDoc.LibroSubsanacion
                End If

            End If
        End If

        'PAGINA REFERENCIA
        If EnvioWizard.SelectedPage Is Me.WizardReferenciaFormulario Then
            ' Forward from the reference page does the actual send, using the typed reference.
            ' Back first saves the typed text and then, for a first send, returns to page 2
            ' instead of the entry page.
            If e.NewIndex > e.OldIndex Then
                'Botón ADELANTE página referencia formulario
                'ENVIO
                strReferencia = ReferenciaTextBox.Text
                ' The numentrada and ejer passed here are 0 and "0" from the first-send route, or
                ' the validated values from the entry page.
                If RealizarEnvio(Pag2Subsanacion.Checked, numentrada, ejer) Then
                    e.NewIndex = EnvioWizard.Pages.IndexOf(WizardFinEnvioAplicacion)
                    Me.PresentacionTelematicaCorrecta = True
                Else
                    e.NewIndex = EnvioWizard.Pages.IndexOf(WizardFinEnvioAplicacionIncorrecto)
                    Me.PresentacionTelematicaCorrecta = False
                End If
            ElseIf e.NewIndex < e.OldIndex Then
                'Botón ATRAS página referencia formulario
                strReferencia = ReferenciaTextBox.Text
                If Pag2PrimerEnvio.Checked Then
                    'Esto venia de la pagina 2
                    e.NewIndex = EnvioWizard.Pages.IndexOf(WizardEnvioPag2)
                End If

            End If
        End If

        'PAGINA 6
        If EnvioWizard.SelectedPage Is Me.WizardPagConsultaEntrada Then
            ' Forward from the entry page needs both fields filled in; otherwise e.Cancel keeps
            ' the user on the page.
            If e.NewIndex > e.OldIndex Then
                'Botón ADELANTE página de datos de entrada
                If String.IsNullOrEmpty(PagConsultaEntradaEjercicioText.Text) OrElse String.IsNullOrEmpty(PagConsultaEntradaNumEntradaText.Text) Then
                    GestorMensajes.Mensaje.MostrarExclamacion("Debe rellenar el número y ejercicio de entrada.", Me)
                    e.Cancel = True
                    Return
                End If

                ' Both values are reset before parsing, so a rejected year such as "abc" leaves
                ' ejer at 0 and numentrada at "0".
                ejer = 0
                numentrada = "0"
                ' A year that does not parse keeps the wizard on this page. The entry number is kept
                ' as text, unparsed.
                If Not Integer.TryParse(PagConsultaEntradaEjercicioText.Text, ejer) Then
                    GestorMensajes.Mensaje.MostrarExclamacion("El ejercicio de entrada debe ser numérico.", Me)
                    e.Cancel = True
                    Return
                End If
                numentrada = PagConsultaEntradaNumEntradaText.Text

                'Ir a la página de referencia
                e.NewIndex = EnvioWizard.Pages.IndexOf(WizardReferenciaFormulario)
                ' The "_SUBSANACION" suffix is added only when no reference is stored yet. A
                ' reference kept from an earlier pass through the first-send route is reused as it
                ' is.
                If strReferencia = "" Then
                    strReferencia = FormularioActual.ObtenerNombreXMLEnvio(False) & "_SUBSANACION"
                End If
                ReferenciaTextBox.Text = strReferencia
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when FirmarEnviarFormulario does. Any exception becomes False, and its
    ''' text goes to mensajeRetornoAPIRenterix for the error page. The form stays disabled until
    ''' Finally runs, so the user cannot act during the send.
    ''' </summary>
    Private Function RealizarEnvio(esSubsanacion As Boolean, numeroEntrada As String, ejerEntrada As Integer) As Boolean
        ' Turning off the whole form stops page switching and clicks during the synchronous portal
        ' call.
        Me.Enabled = False
        Try
            ' Both XML files are placed beside the ZIP: the request under the name
            ' ObtenerNombreXMLEnvio(True) gives, and the return as the plain name plus
            ' ".retorno.xml".
            Dim directorioEnvio As String = System.IO.Path.GetDirectoryName(Me.PathZip)
            'nombre del xml de envio
            Dim strXmlEnvio As String = System.IO.Path.Combine(directorioEnvio, Me.FormularioActual.ObtenerNombreXMLEnvio(True))
            'nombre del xml del retorno
            Dim strXmlRetorno As String = System.IO.Path.Combine(directorioEnvio, Me.FormularioActual.ObtenerNombreXMLEnvio(False) & ".retorno.xml")


            ' Files left from an earlier attempt are removed first. A failure to delete is
            ' ignored, so a locked file does not stop the send.
            Try
                If System.IO.File.Exists(strXmlEnvio) Then
                    System.IO.File.Delete(strXmlEnvio)
                End If
                If System.IO.File.Exists(strXmlRetorno) Then
                    System.IO.File.Delete(strXmlRetorno)
                End If
            Catch ex As Exception
            End Try

            Dim iCodProvincia As Integer = 0
            ' If the text does not parse, TryParse leaves iCodProvincia at 0.
            Integer.TryParse(Me.FormularioActual.DameClave("C1025"), iCodProvincia)
            Dim RegimenLegalValore As String = Me.FormularioActual.DameClave("C8081001")
            ' The value is zero-padded to five characters, so "12" becomes "00012".
            Dim RegimenLegalPadLeft5 As String = Me.FormularioActual.DameClave("C8081001").PadLeft(5, "0"c)

            ' An empty PDF path tells CrearXMLCuentas that only the ZIP is sent.
            Dim pathPdfTele As String = String.Empty
            If Me.TelematicaCompleta Then
                pathPdfTele = Me.PathPdf
            End If


            'CREAR FICHERO CUENTAS
            clsXmlCORPMEeDoc.CrearXMLCuentas(strXmlEnvio, RegimenLegalPadLeft5, Me.FormularioActual.CIF,
                                                       Me.FormularioActual.DameClave("C1020"),
                                                       Me.FormularioActual.EjercicioMetadatos,
                                                       Me.FormularioActual.DameClave("C8081010"),
                                                       Me.FormularioActual.DameClave("C8081211").Replace(".", "/"),
                                                       Me.strReferencia, Me.PathZip, pathPdfTele,
                                                       Me.FormularioActual.DameClave("C1023"),
                                                       Me.FormularioActual.DameClave("C1022"),
                                                       Me.FormularioActual.DameClave("C1024"), iCodProvincia,
                                                       esSubsanacion,
                                                       ejerEntrada, numeroEntrada)

            Dim globalPDF As String = String.Empty
            Dim globalZip As String = String.Empty
            ' mensajeRetornoAPIRenterix, globalPDF and globalZip are read back after this call. The
            ' two file values are then taken as names relative to directorioEnvio, and an empty
            ' value means no file.
            Dim resultado As Boolean = clsXmlCORPMEeDoc.FirmarEnviarFormulario(PruebasEnvio, strXmlEnvio, strXmlRetorno, mensajeRetornoAPIRenterix, globalPDF, globalZip)

            ' For example, a globalPDF of "acuse.pdf" becomes that name inside the folder of
            ' PathZip.
            If Not String.IsNullOrEmpty(globalPDF) Then
                pathPDFAcuse = System.IO.Path.Combine(directorioEnvio, globalPDF)
            Else
                pathPDFAcuse = String.Empty
            End If
            If Not String.IsNullOrEmpty(globalZip) Then
                pathZipRetorno = System.IO.Path.Combine(directorioEnvio, globalZip)
            Else
                pathZipRetorno = String.Empty
            End If

            'Copiar datos del retorno en el directorio de retornos
            If System.IO.File.Exists(strXmlRetorno) Then
                Try
                    ' The return XML is copied into the presentation folder and overwrites any
                    ' earlier copy. A copy failure does not change the send result.
                    Dim rutaCopiadarStrXmlRetorno As String = System.IO.Path.Combine(FormularioActual.RutaDirectorioPresentacion, System.IO.Path.GetFileName(strXmlRetorno))
                    System.IO.File.Copy(strXmlRetorno, rutaCopiadarStrXmlRetorno, True)
                Catch ex As Exception
                End Try
            End If

            ' File.Exists is False for an empty path, so no copy is tried when the portal returned
            ' no ZIP.
            If System.IO.File.Exists(pathZipRetorno) Then
                Try
                    ' ".retorno" is appended, so a returned "x.zip" is stored as "x.zip.retorno".
                    Dim rutaCopiadarZipRetorno As String = System.IO.Path.Combine(FormularioActual.RutaDirectorioPresentacion, System.IO.Path.GetFileName(pathZipRetorno) & ".retorno")
                    System.IO.File.Copy(pathZipRetorno, rutaCopiadarZipRetorno, True)
                Catch ex As Exception
                End Try
            End If

            ' The result depends only on FirmarEnviarFormulario; the copying above cannot change
            ' it.
            Return resultado
        Catch ex As Exception
            ' The full exception text, stack included, is shown on the error page.
            mensajeRetornoAPIRenterix = "Error en el envío al portal web" & Chr(13) & Chr(10) & ex.ToString
            Return False
        Finally
            ' Finally re-enables the form on every exit path, including Return and exceptions.
            Me.Enabled = True
        End Try
    End Function
    ''' <summary>
    ''' Resends the DPR ZIP named in InfoRespuesta with the confirmed presenter data and builds no
    ''' new request XML. Paths are combined with PathZip as their base, and the results are stored
    ''' in the same fields RealizarEnvio uses.
    ''' </summary>
    Private Function RealizarReEnvio(infRespuesta As BradeTo.D2.Utiles.InfoRespuesta) As Boolean
        Me.Enabled = False
        Try
            Dim directorioEnvio As String = Me.PathZip
            Dim strXmlRetorno As String = System.IO.Path.Combine(directorioEnvio, Me.FormularioActual.ObtenerNombreXMLEnvio(False) & ".retorno.xml")

            ' The ZIP to resend is taken from the presentation folder under the name that
            ' InfoRespuesta gives.
            Dim PathZipReenvio As String = System.IO.Path.Combine(Me.FormularioActual.RutaDirectorioPresentacion, Me.InfoRespuesta.NombreFicheroDPRZIP)


            ' Only the stale return XML is removed; a failure to delete is ignored.
            Try
                If System.IO.File.Exists(strXmlRetorno) Then
                    System.IO.File.Delete(strXmlRetorno)
                End If
            Catch ex As Exception
            End Try

            Dim globalPDF As String = String.Empty
            Dim globalZip As String = String.Empty
            Dim resultado As Boolean = clsXmlCORPMEeDoc.FirmarReEnviarFormulario(PruebasEnvio, strXmlRetorno, PathZipReenvio, mensajeRetornoAPIRenterix, globalPDF, globalZip,
                                                                      infRespuesta.CodAccesoNif, infRespuesta.PresentanteNombreConfirmado, infRespuesta.PresentanteApellidosConfirmados, infRespuesta.PresentanteCorreoElectronicoConfirmado)

            If Not String.IsNullOrEmpty(globalPDF) Then
                pathPDFAcuse = System.IO.Path.Combine(directorioEnvio, globalPDF)
            Else
                pathPDFAcuse = String.Empty
            End If
            If Not String.IsNullOrEmpty(globalZip) Then
                ' PathZipReenvio is reused here to hold the returned ZIP path, or an empty string
                ' when none came back.
                PathZipReenvio = System.IO.Path.Combine(directorioEnvio, globalZip)
            Else
                PathZipReenvio = String.Empty
            End If

            'Copiar datos del retorno en el directorio de retornos
            If System.IO.File.Exists(strXmlRetorno) Then
                Try
                    Dim rutaCopiadarStrXmlRetorno As String = System.IO.Path.Combine(FormularioActual.RutaDirectorioPresentacion, System.IO.Path.GetFileName(strXmlRetorno))
                    System.IO.File.Copy(strXmlRetorno, rutaCopiadarStrXmlRetorno, True)
                Catch ex As Exception
                End Try
            End If

            ' As in RealizarEnvio, an empty path fails File.Exists, so there is no copy and no
            ' exception.
            If System.IO.File.Exists(PathZipReenvio) Then
                Try
                    Dim rutaCopiadarZipRetorno As String = System.IO.Path.Combine(FormularioActual.RutaDirectorioPresentacion, System.IO.Path.GetFileName(PathZipReenvio) & ".retorno")
                    System.IO.File.Copy(PathZipReenvio, rutaCopiadarZipRetorno, True)
                Catch ex As Exception
                End Try
            End If

            ' Copy failures above are swallowed, so only the portal result decides the outcome.
            Return resultado
        Catch ex As Exception
            ' The error text goes to the field shown on the failure page.
            mensajeRetornoAPIRenterix = "Error en el reenvío al portal web" & Chr(13) & Chr(10) & ex.ToString
            Return False
        Finally
            Me.Enabled = True
        End Try

    End Function


    ''' <summary>
    ''' A cancel always reports failure to the caller, whatever happened earlier.
    ''' </summary>
    Private Sub EnvioWizard_Cancel(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles EnvioWizard.Cancel
        Me.PresentacionTelematicaCorrecta = False
    End Sub

    ''' <summary>
    ''' Finish acts only on the web page. On the result pages the outcome was already set when the
    ''' send ran.
    ''' </summary>
    Private Sub EnvioWizard_Finish(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnvioWizard.Finish
        If EnvioWizard.SelectedPage Is WizardEnvioFinEnvioWeb Then
            If Me.EnviarWEB(Me.TelematicaCompleta) = True Then
                Me.PresentacionTelematicaCorrecta = True
            Else
                Me.PresentacionTelematicaCorrecta = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default. It then reads the browser version and, for
    ''' major version 8 or higher, opens the portal URL with the file paths encoded. False means the
    ''' user declined, the version check failed, or an exception occurred.
    ''' </summary>
    Private Function EnviarWEB(TelematicaCompleta As Boolean) As Boolean
        Try
            'Verificar que está instalado Internet Explorer
            Dim mensaje As String
            Dim EsVersionCorrecta As Boolean = False
            Dim Respuesta As GestorMensajes.Mensaje.Respuesta

            If TelematicaCompleta Then
                mensaje = "¿Desea abrir Internet Explorer para añadir/incorporar el formulario y el CAF al Portal Web de Registradores?"
            Else
                mensaje = "¿Desea abrir Internet Explorer para añadir/incorporar el formulario al Portal Web de Registradores?"
            End If

            ' The default answer is No, so just pressing Enter cancels the web send.
            Respuesta = GestorMensajes.Mensaje.MostrarPregunta(mensaje, "Atención", GestorMensajes.Mensaje.Respuesta.No, False, Me)
            If Respuesta = GestorMensajes.Mensaje.Respuesta.No Then
                Return False
            End If

            Dim versionIE As Version = DameVersionIE()
            If versionIE Is Nothing Then
                mensaje = "No está instalado el navegador Internet Explorer o no se ha podido detectar su versión."
            Else
                ' Version shown in Major.Minor.Build.Revision form, used only in the error
                ' message.
                mensaje = versionIE.Major.ToString & "." & versionIE.Minor.ToString & "." & versionIE.Build & "." & versionIE.Revision.ToString
                ' Major versions below 8 are rejected with a message; anything else sets
                ' EsVersionCorrecta.
                If versionIE.Major < 8 Then
                    mensaje = "La versión (" & mensaje & ") del navegador Internet Explorer es inferior a la 8"
                Else
                    EsVersionCorrecta = True
                End If
            End If
            If EsVersionCorrecta Then
                Dim url As String = Me.urlPresentacion
                Dim dato, urlCod As String
                ' The operation code is fixed, and the ZIP path is appended as the ficheroZip
                ' parameter.
                dato = "tipoOperacion=73&" & "ficheroZip="
                urlCod = Me.PathZip
                ' Backslashes are doubled before ISO-8859-1 URL encoding, so C:\a\b.zip becomes
                ' C:\\a\\b.zip and then C%3a%5c%5ca%5c%5cb.zip; an "é" is encoded as the single
                ' byte %e9.
                urlCod = urlCod.Replace("\", "\\")
                dato = dato & HttpUtility.UrlEncode(urlCod, System.Text.Encoding.GetEncoding("iso-8859-1"))

                If TelematicaCompleta Then
                    dato += "&" & "ficheroPdf="
                    urlCod = Me.PathPdf
                    urlCod = urlCod.Replace("\", "\\")
                    dato = dato & HttpUtility.UrlEncode(urlCod, System.Text.Encoding.GetEncoding("iso-8859-1"))
                End If
                url = url & "?" & dato
                ' True here means the browser was launched, not that the portal accepted the
                ' files.
                Process.Start("IExplore.exe", url)
                Return True
            Else
                MsgBox(mensaje, MsgBoxStyle.Exclamation, "ERROR al enviar WEB")
            End If
            Return False
        Catch ex As Exception
            ' Also catches a malformed registry version string, which makes the Version
            ' constructor in DameVersionIE throw.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al enviar por WEB")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the Version value under HKLM\SOFTWARE\Microsoft\Internet Explorer. It returns Nothing
    ''' when the key or value is missing.
    ''' </summary>
    Private Function DameVersionIE() As Version
        Dim reg As Microsoft.Win32.RegistryKey
        Dim objValue As Object
        ' Acceder al árbol Software 
        reg = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer")
        If reg Is Nothing Then
            Return Nothing
        End If
        Try
            objValue = reg.GetValue("Version") ' Obtenemos la versión
        Finally
            ' The key is closed even if GetValue throws.
            reg.Close()
        End Try
        If objValue Is Nothing Then Return Nothing
        Return New Version(CStr(objValue))
    End Function

    Private Sub FinEnvioAplicacionPDFHuella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinEnvioAplicacionPDFHuella.Click
        Try
            ' The shell opens the PDF with its associated program; errors such as a missing file
            ' are shown rather than thrown.
            Process.Start(Me.PathPdf)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF Instancia-Huella")
        End Try
    End Sub

    Private Sub FinEnvioAplicacionPDFAcuse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinEnvioAplicacionPDFAcuse.Click
        Try
            ' pathPDFAcuse is empty when the portal returned no acuse; Process.Start then throws,
            ' and the message box shows the exception.
            Process.Start(Me.pathPDFAcuse)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF de Acuse")
        End Try
    End Sub

End Class
End Namespace
