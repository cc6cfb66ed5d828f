''' <summary>
''' Loads an XML document embedded in the executing assembly and serves localized text from it: form
''' captions, control texts and tooltips, ListView column headers, menu items, numbered messages and
''' literals, and code/description master lists. The constructor loads the document, reads the
''' default language code, and keeps the requested language only if it is listed under
''' /Recursos/Idiomas. Every lookup builds an XPath of the form /Recursos/{language}/...; the text,
''' message, literal and master-list lookups try the current language first and retry with the
''' default when nothing comes back. Failures inside lookups are caught and become an empty string,
''' Nothing or the enum member name, so a missing entry leaves a control's design-time text in
''' place.
''' </summary>
Friend Class cIdioma

#Region " catalogo de recursos XML"

    Private Const kPrefijoFicheroAyuda As String = "RalvaRiaHLP"
    Private Const kFormatoFicheroAyuda = ".Pdf"

    ''' <summary>
    ''' Each value is compared with the codigo attribute of an entry under
    ''' /Recursos/{language}/Literales by ObtenerLiteral, so the number, not the member name or its
    ''' position, binds a member to its text.
    ''' </summary>
    Public Enum enumLiterales
        Todos = 0
        TipoRegistro = 1
        TipoRegistroMercantil = 2
        TipoRegistroPropiedad = 3
        TipoRegistroBienesMuebles = 4
        CodigoRegistro = 5
    End Enum

    ''' <summary>
    ''' Values are compared with the codigo attribute of entries under /Recursos/{language}/Mensajes
    ''' and are not contiguous (1901 and 1902 sit between 19 and 20, and 70 to 75 are absent), so a
    ''' new member needs an explicit number matching the XML; the member name only matters as the
    ''' fallback text shown when no entry is found.
    ''' </summary>
    Public Enum enumMensajes
        Excepcion = 0
        VerificarElementoLista = 1
        CampoObligatorio = 2
        FicheroNoExiste = 3
        ErrorAlConvertirFicheroABase64 = 4
        ceFErrorInternoVerificandoPKCS7 = 5
        cefErrorFirmaDocumento = 6
        cefErrorCertificadoNoValido = 7
        cefErrorNoHaSidoPosibleComprobarRevocacionDelCertificado = 8
        cefErrorFormatoPKCS7Erroneo = 9
        cefErrorCertificadoRevocado = 10
        cefTErrorInternoVerificandoElSelloDeTiempo = 11
        cefTErrorFirmaDeSelloInvalida = 12
        ceftErrorCertificadoNovalidoONoEsDeConfianza = 13
        ceftErrorNoHaSidoPosibleComprobarLaRevocacionDeCertificado = 14
        ceftErrorFormatoPKCS7NoValido = 15
        ceftErrorCertificadoRevocado = 16
        cefErrorEnElProcesoDeFirma = 17
        ErrorContenidoAFirmarVacio = 18
        ErrorNoExiseElFicheroAFirmar = 19
        ErrorConfiguracionParametrosCorpmeeFirma = 1901
        ErrorMemoriaInsuficienteParaLaFirma = 1902
        NoExisteElNodo = 20
        NodoSinValor = 21
        NodoFicherosSinNingunFichero = 22
        NodoDocumentosSinNingunDocumento = 23
        NumeroDocumentosNoCoincide = 24
        NumeroFicherosNoCoincide = 25
        DocumentoNoExisteNodo = 26
        DocumentoFicheroNoExisteNodoONoTieneValor = 27
        DocumentoFicheroFicheroNoExiste = 28
        NoExisteElAtributo = 29
        ParametroVacio = 30
        NoExisteCertificadoIssuerSerialNumber = 31
        NoHayAccesoDeLecturaAlFichero = 32
        SeleccionCertificadosCanceladoPorElUsuario = 33
        ProcesoDeFirmaCanceladoPorElUsuario = 34
        FirmandoFichero = 35
        IncluyendoFicheroEnEDoc = 36
        FirmandoMensaje = 37
        ErrorAlObtenerIdUnico = 38
        ConfirmacionEnvioCanceladoPorElUsuario = 39
        UsuarioAbonadoRenterix = 40
        DNI = 41
        CIF = 42
        NIF = 43
        Pasaporte = 44
        Nombre = 45
        Denominacion = 46
        EmitidoPara = 47
        EmitidoPor = 48
        NumeroDeSerie = 49
        ValidoDesdeHasta = 50
        GenerandoZIP = 51
        ProcesoDeGeneracionZIPCanceladoPorElUsuario = 52
        ParametroNoValido = 53
        EnviandoTramite = 54
        ProcesoDeEnvioTramiteCanceladoPorElUsuario = 55
        ErrorParametrosEntrada = 56
        ErroreDocEntrada = 57
        ErrorSolicitarTramite = 58
        ErroreDocSolicitarTramite = 59
        ErrorSeleccionCertificados = 60
        ErrorConfirmacionEnvio = 61
        ErrorFirmaEnvio = 62
        ErrorFirmareDoc = 63
        DeseaCancelarElProceso = 64
        eDocSinFicherosConPrefijo = 65
        ErrorEnviarTramite = 66
        ErrorGenerarZip = 67
        NoHayConexionConElServicio = 68
        ObteniendoRespuestaTramite = 69
        ErrorAlBorrarElFichero = 76
        RespuestaDelServicioSinContenido = 77
        ErrorAlSolicitarTimeStamp = 78
        ErrorEnRespuestaEnvioTramite = 79
        ErrorAlCrearFichero = 80
        ErrorTamanioMaximoEnvioSuperado = 81
        ErrorFormatoFicheroEntrada = 82
        NombrePendiente = 83
        ApellidosPendientes = 84
        DenominacionPendiente = 85
        EmailNoValido = 86
        PresentanteSinDatosFacturacion = 87
        DeseaReintentarElEnvio = 88
        ContenidoNodoNoCorrecto = 89
        EnvioCorrectoSinObtenerNE = 90
        Destinatario = 91
        FirmaYEnvio = 92
        NoExisteElCertificadoConHash = 93
        ProcesoDeExtraccionZIPCanceladoPorElUsuario = 94
        ErrorExtraerZip = 95
        DescomprimiendoZIP = 96
        CargandoDatos = 97
        ErrorEnvioNoReintentable = 98
        CodigoPostalNoValido = 99
        NIFPersonaFisicaNoValido = 100
        NIEPersonaFisicaNoValido = 101
        NIFPersonaJuridicaNoValido = 102
        TipoDocumentoNIENoValidoParaPersonaJuridica = 103

    End Enum

#End Region

#Region " Variables y buffers para la carga de datos del recurso XML utilizado "

    Private _idioma As String
    ''' <summary>
    ''' Setting this directly skips the CompruebaIdioma check done in New; an unlisted code makes
    ''' every current-language lookup miss, and the methods that fall back then answer in the
    ''' default language.
    ''' </summary>
    Public Property Idioma As String
        Get
            Return _idioma
        End Get
        Set(value As String)
            _idioma = value
        End Set
    End Property

    ''' <summary>
    ''' Read once in New from the first child of /Recursos/Idiomas and used by the lookup methods as
    ''' the language to retry with.
    ''' </summary>
    Private _idiomaPredeterminado As String
    Public ReadOnly Property IdiomaPredeterminado As String
        Get
            Return _idiomaPredeterminado
        End Get
    End Property

    ''' <summary>
    ''' Created and filled in New through CargarXml; every lookup below queries this one document.
    ''' </summary>
    Private _xml_Document As System.Xml.XmlDocument
    ''' <summary>
    ''' Scratch field that each method assigns before reading it, so no value carries over from one
    ''' call to the next.
    ''' </summary>
    Private _xml_ListaNodos As System.Xml.XmlNodeList
    Private _xml_Nodo As Xml.XmlNode

    ' Ruta del XML que contiene los recursos - buffer global
    Private _xml_ruta As String
    ''' <summary>
    ''' Name of a manifest resource in the executing assembly, not a file path; CargarXml is only
    ''' called from New, so changing this afterwards does not reload the document.
    ''' </summary>
    Public Property xml_ruta As String
        Get
            Return _xml_ruta
        End Get
        Set(ByVal value As String)
            _xml_ruta = value
        End Set
    End Property
#End Region


#Region " Gestión idiomas XML "

    ''' <summary>
    ''' Constructor de la clase
    ''' </summary>
    ''' <param name="QueIdioma">Idioma al construir la clase</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal QueIdioma As String)
        _xml_Document = New Xml.XmlDocument
        xml_ruta = MGeneralRuta.RecursosApp

        ' Order matters: the document must be loaded before ObtenerPredeterminado and
        ' CompruebaIdioma query it. The Boolean from CargarXml is ignored, and
        ' ObtenerPredeterminado has no Try, so an empty document makes New itself throw.
        CargarXml()
        _idiomaPredeterminado = ObtenerPredeterminado()
        ' An unknown or Nothing code falls back to the default, e.g. New("fr") when only "es" is
        ' listed leaves Idioma equal to IdiomaPredeterminado.
        If CompruebaIdioma(QueIdioma) Then
            _idioma = QueIdioma
        Else
            _idioma = _idiomaPredeterminado
        End If
    End Sub

    ''' <summary>
    ''' Cargar la configuración XML
    ''' </summary>
    ''' <returns>True si se cargó correctamente</returns>
    ''' <remarks></remarks>
    Private Function CargarXml() As Boolean
        Dim ok As Boolean = False

        Try
            ' An empty or Nothing resource name skips loading and still reports True; an exception
            ' from opening the stream or parsing the XML is swallowed and reports False.
            If Not (xml_ruta Is Nothing Or xml_ruta = String.Empty) Then
                'Se carga el XML
                Using stream As IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(xml_ruta)
                    _xml_Document.Load(stream)
                End Using
            End If
            ok = True

        Catch ex As Exception

        End Try

        Return ok

    End Function

    ''' <summary>
    ''' Comprueba si el código del idioma existe entre los utilizados
    ''' </summary>
    ''' <param name="CodigoIdioma"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CompruebaIdioma(ByVal CodigoIdioma As String) As Boolean
        Try
            ' Only the first /Recursos/Idiomas node is scanned; children not named Idioma are
            ' skipped, and each Idioma element must have a Codigo child whose text is compared
            ' case-sensitively with CodigoIdioma.
            _xml_ListaNodos = _xml_Document.SelectNodes("/Recursos/Idiomas")

            Dim listanodos = _xml_ListaNodos.Item(0).ChildNodes
            For Each xmlNodo As Xml.XmlNode In listanodos
                If xmlNodo.Name = "Idioma" Then
                    If xmlNodo("Codigo").InnerText = CodigoIdioma Then
                        listanodos = Nothing
                        Return True
                    End If
                End If
            Next
            listanodos = Nothing
            Return False

        Catch ex As Exception
            ' Any exception, such as a missing Idiomas section or an Idioma without Codigo, yields
            ' False even if a later entry would have matched.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Obtener el código del idioma predeterminado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenerPredeterminado() As String
        _xml_ListaNodos = _xml_Document.SelectNodes("/Recursos/Idiomas")
        ' Takes the text of the first child node of Idiomas whatever its name, so the XML must put
        ' the default code first; a missing section throws to the caller.
        Return _xml_ListaNodos.Item(0).ChildNodes.Item(0).InnerText()
    End Function

    ''' <summary>
    ''' Builds the XPath by plain concatenation, e.g. ("es", "Formularios", "frmDatos",
    ''' "TextControles", "txtNombre", "") gives
    ''' /Recursos/es/Formularios/frmDatos/TextControles/txtNombre; empty segments are left out
    ''' rather than kept as empty steps.
    ''' </summary>
    Private Function ObtenerValor(ByVal CodigoIdioma As String, ByVal Tipo As String, ByVal Nombre As String, ByVal Elemento As String, ByVal NombreControl As String, ByVal NombreSubControl As String) As String
        Dim valor As String = String.Empty

        Try
            'Formulario
            Dim path As String = "/Recursos/" & CodigoIdioma & "/" & Tipo & "/" & Nombre
            If Elemento <> String.Empty Then
                path = path & "/" & Elemento
            End If

            If NombreControl <> String.Empty Then path = path & "/" & NombreControl
            If NombreSubControl <> String.Empty Then path = path & "/" & NombreSubControl

            ' A name with characters that make the XPath invalid throws here and is caught by the
            ' outer Try, giving an empty string just like a missing node.
            Dim _xml_Nodo_hijo As Xml.XmlNode = _xml_Document.SelectSingleNode(path)
            Try
                If _xml_Nodo_hijo IsNot Nothing Then
                    valor = _xml_Nodo_hijo.InnerText
                End If

            Catch ex As Exception
                Return String.Empty
            End Try

            ' Entries encode line breaks as the literal marker /crlf, turned into CR LF here.
            valor = valor.Replace("/crlf", vbCrLf)
            Return valor

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Tries the current language and, when the result is empty, the default one; an entry that
    ''' exists but has empty text is treated like a missing one and also falls back.
    ''' </summary>
    Public Function ObtenerValor(Tipo As String, Nombre As String, Elemento As String, Optional NombreControl As String = "", Optional NombreSubControl As String = "") As String
        Dim ret As String = String.Empty

        If NombreControl = "" Then
            NombreControl = String.Empty
        End If

        If NombreSubControl = "" Then
            NombreSubControl = String.Empty
        End If

        ret = ObtenerValor(Me._idioma, Tipo, Nombre, Elemento, NombreControl, NombreSubControl)

        If ret = String.Empty Then
            If _idioma <> _idiomaPredeterminado Then
                ret = ObtenerValor(_idiomaPredeterminado, Tipo, Nombre, Elemento, NombreControl, NombreSubControl)
            End If
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Cargar el idioma de los controles
    ''' </summary>
    ''' <param name="objetoFormulario"></param>
    ''' <remarks></remarks>
    Public Overloads Sub CargarIdiomaControles(ByVal objetoFormulario As Form)
        ' One Try wraps the whole walk, so an exception on one control stops translation of the
        ' controls after it; lookup misses do not throw and just keep the existing text.
        Try
            'Obtiene el texto del formulario
            'Formularios
            Dim txtFormulario As String = ObtenerValor("Formularios", objetoFormulario.Name, "Text", "", "")
            If txtFormulario <> String.Empty Then objetoFormulario.Text = txtFormulario

            ' CargarIdiomaControl already recurses through every descendant; the branches below
            ' add ToolStrip items and ListView columns, which are not in any Controls collection.
            For Each CtlControl As Control In objetoFormulario.Controls
                'Cambia el idioma de todos los controles
                CargarIdiomaControl(objetoFormulario, CtlControl)


                ' MenuStrip derives from ToolStrip, so a menu bar also lands here: only its
                ' top-level items are translated, keyed under TextControles, while
                ' CargarIdiomaMenus reads the two-level menu layout.
                If TypeOf (CtlControl) Is ToolStrip Then
                    Dim barra As ToolStrip = CType(CtlControl, ToolStrip)
                    For Each opcion As ToolStripItem In barra.Items
                        CargarIdiomaToolStripItem(objetoFormulario, opcion)
                    Next
                    ' Skips the ListView and subcontrol handling, which does not apply to a
                    ' ToolStrip.
                    Continue For
                End If


                If TypeOf (CtlControl) Is ListView Then
                    CargarIdiomaListViews(objetoFormulario, CType(CtlControl, ListView))
                Else
                    'Controles de los elementos
                    For Each subcontrol As Control In CtlControl.Controls
                        CargarIdiomaControl(objetoFormulario, subcontrol)
                    Next
                End If
            Next

        Catch ex As Exception
            'nada que hacer en caso de error de carga de idioma
        End Try

    End Sub

    ''' <summary>
    ''' Keys use the control's Name directly under the form's TextControles and ToolTipControles
    ''' sections, so nesting does not appear in the path: a button btnAceptar inside a panel
    ''' resolves to .../Formularios/{form}/TextControles/btnAceptar.
    ''' </summary>
    Public Overloads Sub CargarIdiomaControl(ByVal objetoFormulario As Form, ByVal control As Control)
        Try

            'Formularios
            Dim txtControl As String = ObtenerValor("Formularios", objetoFormulario.Name, "TextControles", control.Name, "")
            Dim txtTooltip As String = ObtenerValor("Formularios", objetoFormulario.Name, "ToolTipControles", control.Name, "")

            If txtControl <> String.Empty Then control.Text = txtControl
            ' An empty result leaves the current text or tooltip untouched.
            If txtTooltip <> String.Empty Then SetToolTip(control, txtTooltip)

            'Controles de los elementos
            For Each subcontrol As Control In control.Controls
                CargarIdiomaControl(objetoFormulario, subcontrol)
            Next

        Catch ex As Exception
            'nada que hacer en caso de error de carga de idioma
        End Try

    End Sub

    ''' <summary>
    ''' Only the item itself is looked up; DropDownItems of a drop-down button or menu item are not
    ''' visited.
    ''' </summary>
    Public Overloads Sub CargarIdiomaToolStripItem(ByVal objetoFormulario As Form, ByVal control As ToolStripItem)
        Try

            'Formularios
            Dim txtControl As String = ObtenerValor("Formularios", objetoFormulario.Name, "TextControles", control.Name, "")

            If txtControl <> String.Empty Then control.Text = txtControl

        Catch ex As Exception
            'nada que hacer en caso de error de carga de idioma
        End Try

    End Sub

    ''' <summary>
    ''' Created on the first tooltip and then shared by every control this instance translates,
    ''' across all forms.
    ''' </summary>
    Private _ttOpciones As ToolTip

    Private Sub SetToolTip(control As Control, texto As String)
        If _ttOpciones Is Nothing Then _ttOpciones = New ToolTip
        _ttOpciones.SetToolTip(control, texto)
    End Sub

    ''' <summary>
    ''' Carga el idioma en las columnas del control listView
    ''' </summary>
    ''' <param name="objetoFormulario"></param>
    ''' <param name="listview"></param>
    ''' <remarks></remarks>
    Public Sub CargarIdiomaListViews(ByVal objetoFormulario As Form, listview As ListView)
        Try
            For Each columna As ColumnHeader In listview.Columns
                ' Column keys are 1-based: the column with Index 0 is columna1, read from
                ' .../TextControles/{ListView Name}/columna1.
                Dim nombreColumna As String = "columna" & (columna.Index + 1).ToString

                Dim txtColumna As String = ObtenerValor("Formularios", objetoFormulario.Name, "TextControles", listview.Name, nombreColumna)

                If txtColumna <> String.Empty Then columna.Text = txtColumna
            Next

        Catch ex As Exception
            'nada que hacer en caso de error de carga de idioma
        End Try
    End Sub


    ''' <summary>
    ''' Obtener el texto de un mensaje
    ''' </summary>
    ''' <param name="CodigoIdioma"></param>
    ''' <param name="CodigoMensaje"></param>
    ''' <param name="cadenamensaje"></param>
    ''' <param name="titulomensaje"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObtenerDatosMensaje(ByVal CodigoIdioma As String, ByVal CodigoMensaje As Integer, ByRef cadenamensaje As String, ByRef titulomensaje As String) As Boolean
        ' CodigoIdioma goes straight into the XPath, and SelectNodes runs outside the Try, so an
        ' invalid path throws to the caller.
        Dim path As String = "/Recursos/" & CodigoIdioma & "/Mensajes"

        _xml_ListaNodos = _xml_Document.SelectNodes(path)
        Try
            cadenamensaje = String.Empty
            titulomensaje = String.Empty
            ' Only the first Mensajes node is scanned and the first child whose codigo equals the
            ' number's text wins, e.g. ErrorMemoriaInsuficienteParaLaFirma matches codigo="1902".
            For Each xmlNodo As Xml.XmlNode In _xml_ListaNodos.Item(0).ChildNodes
                ' A child without a codigo attribute, or a non-element child such as an XML
                ' comment whose Attributes is Nothing, throws here and ends the scan with False.
                If xmlNodo.Attributes.GetNamedItem("codigo").InnerText = CodigoMensaje.ToString Then

                    Try
                        cadenamensaje = xmlNodo.InnerText
                    Catch
                    End Try

                    Try
                        ' titulo is optional; when it is absent the exception is swallowed and the
                        ' title stays empty.
                        titulomensaje = xmlNodo.Attributes.GetNamedItem("titulo").InnerText
                    Catch
                    End Try

                    cadenamensaje = cadenamensaje.Replace("/crlf", vbCrLf)

                    Return True
                End If
            Next
        Catch ex As Exception
            ' On failure the text carries the exception message; the public callers replace it
            ' with the enum member name when False comes back.
            cadenamensaje = ex.Message
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Obtener el texto de un mensaje, en el idioma en uso o, en su defecto, en el idioma predeterminado
    ''' </summary>
    ''' <param name="CodigoMensaje"></param>
    ''' <param name="cadenamensaje"></param>
    ''' <param name="titulomensaje"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObtenerDatosMensaje(ByVal CodigoMensaje As Integer, ByRef cadenamensaje As String, ByRef titulomensaje As String) As Boolean
        Dim ret As Boolean = False

        ' The default language is retried only when it differs from the current one; an entry
        ' found with empty text returns True and does not fall back.
        ret = ObtenerDatosMensaje(_idioma, CodigoMensaje, cadenamensaje, titulomensaje)

        If ret = False Then
            If _idioma <> IdiomaPredeterminado Then
                ret = ObtenerDatosMensaje(_idiomaPredeterminado, CodigoMensaje, cadenamensaje, titulomensaje)
            End If
        End If

        Return ret
    End Function


    Public Function MostrarMensaje(ByVal queMensaje As enumMensajes, ByVal mbi As MessageBoxIcon, ByVal mbb As MessageBoxButtons, Optional ByVal arg0 As Object = Nothing, Optional ByVal arg1 As Object = Nothing, Optional ByVal arg2 As Object = Nothing) As DialogResult
        Try
            Dim cadenaMensaje As String = String.Empty
            Dim tituloMensaje As String = String.Empty

            'Lee los literales de los mensajes
            If Not ObtenerDatosMensaje(CInt(queMensaje), cadenaMensaje, tituloMensaje) Then cadenaMensaje = queMensaje.ToString
            ' Fixed caption used when the entry has no titulo attribute.
            If tituloMensaje = String.Empty Then tituloMensaje = "CORPMEeEF"

            'Sustituye los parámetros y muestra el mensaje
            Return MessageBox.Show(String.Format(cadenaMensaje, arg0, arg1, arg2), tituloMensaje, mbb, mbi)

        Catch ex As Exception
            ' Placeholders {0} to {2} take arg0 to arg2; a higher index or a stray brace makes
            ' String.Format throw, which is shown here and returned as Abort, so callers get Abort
            ' instead of the button pressed.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return DialogResult.Abort
        End Try
    End Function
    ''' <summary>
    ''' Shows caller-supplied text with no XML lookup; only {0} and {1} can be filled, so a higher
    ''' placeholder throws and is reported by the Catch.
    ''' </summary>
    Public Function MostrarMensajeCadena(ByVal CadenaMensaje As String, ByVal mbi As MessageBoxIcon, ByVal mbb As MessageBoxButtons, Optional ByVal arg0 As Object = Nothing, Optional ByVal arg1 As Object = Nothing) As DialogResult
        Try

            Dim tituloMensaje As String = String.Empty
            ' The caption is the same fixed title used by MostrarMensaje followed by the executing
            ' assembly's version string.
            tituloMensaje = "CORPMEeEF " + Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()

            'Sustituye los parámetros y muestra el mensaje
            Return MessageBox.Show(String.Format(CadenaMensaje, arg0, arg1), tituloMensaje, mbb, mbi)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return DialogResult.Abort
        End Try
    End Function

    Public Function ObtenerMensaje(ByVal queMensaje As enumMensajes, Optional ByVal arg0 As Object = Nothing, Optional ByVal arg1 As Object = Nothing, Optional ByVal arg2 As Object = Nothing) As String
        Dim ret As String = String.Empty

        Try
            Dim cadenaMensaje As String = String.Empty
            Dim tituloMensaje As String = String.Empty

            'Lee los literales de los mensajes
            If Not ObtenerDatosMensaje(CInt(queMensaje), cadenaMensaje, tituloMensaje) Then cadenaMensaje = queMensaje.ToString

            'Sustituye los parámetros
            ret = String.Format(cadenaMensaje, arg0, arg1, arg2)

        Catch ex As Exception
            ' Same lookup and fallback as MostrarMensaje but returns the formatted text and
            ' ignores the title; a format error returns the exception message as if it were the
            ' text.
            ret = ex.Message
        End Try

        Return ret

    End Function

#End Region

#Region " Gestión maestros de datos "
    ''' <summary>
    ''' Each child of /Recursos/{language}/Maestros/{Maestro} needs Codigo and Descripcion children;
    ''' a missing one or a missing section throws and returns Nothing, which is what tells the
    ''' public overload to fall back. A section with no children returns an empty list and does not
    ''' fall back.
    ''' </summary>
    Private Function ObtenerListaMaestro(ByVal CodigoIdioma As String, ByVal Maestro As String) As List(Of MaestroCodigoDescripcion)

        Dim lista As New List(Of MaestroCodigoDescripcion)

        Dim path As String = "/Recursos/" & CodigoIdioma & "/Maestros/" & Maestro

        _xml_ListaNodos = _xml_Document.SelectNodes(path)
        Try
            For Each xmlNodo As Xml.XmlNode In _xml_ListaNodos.Item(0).ChildNodes

                Dim item As New MaestroCodigoDescripcion(Maestro)
                item.Codigo = xmlNodo("Codigo").InnerText
                item.Descripcion = xmlNodo("Descripcion").InnerText

                lista.Add(item)
            Next

        Catch
            Return Nothing
        End Try

        ' Ordered by the default comparer for MaestroCodigoDescripcion.
        If Not lista Is Nothing Then lista.Sort()
        Return lista
    End Function
    ''' <summary>
    ''' Cargar el idioma en un maestro
    ''' </summary>
    ''' <param name="Maestro"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenerListaMaestro(ByVal Maestro As String) As List(Of MaestroCodigoDescripcion)
        ' Returns Nothing only when the current language fails and either it is the default or the
        ' default fails too.
        Dim lista As List(Of MaestroCodigoDescripcion) = ObtenerListaMaestro(_idioma, Maestro)
        If Not lista Is Nothing Then
            Return lista
        Else
            If _idioma <> IdiomaPredeterminado Then
                Return ObtenerListaMaestro(_idiomaPredeterminado, Maestro)
            Else
                Return lista
            End If
        End If
    End Function

    Public Function ObtenerMunicipiosDeProvincia(CodProvincia As String) As List(Of String)

        Dim lista As New List(Of String)

        ' A province code flagged by Util.Formato.ValorNulo gives an empty list, not Nothing; only
        ' the current language is read, with no fallback.
        If RalvaRia.Util.Formato.ValorNulo(CodProvincia) Then Return lista

        ' The code is appended to the element name, e.g. "28" reads
        ' .../Maestros/Municipios/Provincia28, and each child's text is one municipality name.
        Dim path As String = "/Recursos/" & _idioma & "/Maestros/Municipios/Provincia" & CodProvincia

        Dim nodo As Xml.XmlNodeList = _xml_Document.SelectNodes(path)

        Try
            If nodo.Count > 0 Then
                For Each xmlNodo As Xml.XmlNode In nodo.Item(0).ChildNodes
                    lista.Add(xmlNodo.InnerText)
                Next
            End If
        Catch
        End Try

        ' Sorted with the default string comparer, so the order is culture-aware and by name; an
        ' exception midway keeps the names already added.
        If Not lista Is Nothing Then lista.Sort()
        Return lista
    End Function

    Public Function ExisteMunicipioDeProvincia(ByVal CodProvincia As String, DescripcionMunicipio As String) As Boolean
        If RalvaRia.Util.Formato.ValorNulo(CodProvincia) Then Return False
        If RalvaRia.Util.Formato.ValorNulo(DescripcionMunicipio) Then Return False

        Dim lista As List(Of String) = ObtenerMunicipiosDeProvincia(CodProvincia)

        If lista Is Nothing Then Return False

        ' Exact, case-sensitive match against the current language's list, so accents and case
        ' must match the XML text.
        Return lista.Contains(DescripcionMunicipio)

    End Function

#End Region

#Region " Traductor de consultas "


    ''' <summary>
    ''' Carga el idioma para los menus
    ''' </summary>
    ''' <param name="objetoFormulario"></param>
    ''' <param name="objetomenu"></param>
    ''' <remarks></remarks>
    Public Sub CargarIdiomaMenus(ByVal objetoFormulario As Form, objetomenu As MenuStrip)
        ' Top-level texts come from .../Formularios/{form}/{MenuStrip Name}/{item Name}/Text and
        ' submenu texts from .../{item Name}/{submenu Name}, so only two menu levels are
        ' translated.
        Try
            ' The loop variable is typed ToolStripMenuItem, so a top-level item of another type,
            ' such as a separator, throws InvalidCastException and ends the walk through the
            ' Catch.
            For Each menu As ToolStripMenuItem In objetomenu.Items
                Dim txtmenu As String = ObtenerValor("Formularios", objetoFormulario.Name, objetomenu.Name, menu.Name, "Text")
                If txtmenu <> String.Empty Then menu.Text = txtmenu
                For Each submenu As ToolStripItem In menu.DropDownItems
                    Dim txtsubmenu As String = ObtenerValor("Formularios", objetoFormulario.Name, objetomenu.Name, menu.Name, submenu.Name)
                    If txtsubmenu <> String.Empty Then submenu.Text = txtsubmenu
                Next
            Next

        Catch ex As Exception
            'nada que hacer en caso de error de carga de idioma
        End Try

    End Sub

    ''' <summary>
    ''' Obtener el texto de un literal
    ''' </summary>
    ''' <param name="CodigoIdioma"></param>
    ''' <param name="CodigoLiteral"></param>
    ''' <param name="cadenaliteral"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObtenerLiteral(ByVal CodigoIdioma As String, ByVal CodigoLiteral As Integer, ByRef cadenaliteral As String) As Boolean
        Dim path As String = "/Recursos/" & CodigoIdioma & "/Literales"

        _xml_ListaNodos = _xml_Document.SelectNodes(path)
        Try
            cadenaliteral = String.Empty
            ' The first child under the first Literales node whose codigo equals the number's text
            ' wins; an entry with empty text still returns True, so no fallback happens for it.
            For Each xmlNodo As Xml.XmlNode In _xml_ListaNodos.Item(0).ChildNodes
                If xmlNodo.Attributes.GetNamedItem("codigo").InnerText = CodigoLiteral.ToString Then
                    Try
                        cadenaliteral = xmlNodo.InnerText

                    Catch
                    End Try
                    Return True
                End If
            Next

        Catch ex As Exception
            ' A missing section or a child without codigo lands here with the exception message in
            ' the out text.
            cadenaliteral = ex.Message
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Obtener el texto de un literal
    ''' </summary>
    ''' <param name="CodigoLiteral"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenerLiteral(ByVal CodigoLiteral As enumLiterales) As String
        Dim salida As String = String.Empty
        Dim ok As Boolean = False
        Dim cadenaliteral As String = String.Empty
        ok = ObtenerLiteral(_idioma, CInt(CodigoLiteral), cadenaliteral)

        If ok = False Then
            If _idioma <> IdiomaPredeterminado Then
                ok = ObtenerLiteral(_idiomaPredeterminado, CInt(CodigoLiteral), cadenaliteral)
            End If
        End If

        ' A failed lookup can leave an exception message in cadenaliteral, so it is cleared and
        ' callers get an empty string instead.
        If ok = False Then
            cadenaliteral = String.Empty
            salida = String.Empty
        End If

        salida = cadenaliteral
        Return salida
    End Function

    Public Function ObtenerValorNodoXml(PathNodo As String) As String
        Try
            Dim ret As String = String.Empty

            ' Paths are made absolute and rooted under /Recursos, so "Idiomas" becomes
            ' "/Recursos/Idiomas"; no language segment is added, so callers include it themselves.
            If PathNodo.StartsWith("/") = False Then PathNodo = "/" + PathNodo
            If PathNodo.StartsWith("/Recursos") = False Then PathNodo = "/Recursos" + PathNodo

            Dim n As Xml.XmlNode = _xml_Document.SelectSingleNode(PathNodo)
            If n IsNot Nothing Then
                ' InnerXml keeps any child markup, unlike ObtenerValorNodo, which returns
                ' InnerText; neither replaces /crlf.
                ret = n.InnerXml
            End If

            Return ret

        Catch
            Return String.Empty
        End Try
    End Function

    Public Function ObtenerValorNodo(PathNodo As String) As String
        Try
            Dim ret As String = String.Empty

            ' Same path normalisation as ObtenerValorNodoXml: a path already starting with
            ' "/Recursos" is used as given.
            If PathNodo.StartsWith("/") = False Then PathNodo = "/" + PathNodo
            If PathNodo.StartsWith("/Recursos") = False Then PathNodo = "/Recursos" + PathNodo

            Dim n As Xml.XmlNode = _xml_Document.SelectSingleNode(PathNodo)
            If n IsNot Nothing Then
                ret = n.InnerText
            End If

            Return ret

        Catch
            Return String.Empty
        End Try
    End Function

    Public Function MaestroObtenerDescripcion(Maestro As String, Codigo As String) As String

        ' Current language only, no fallback: returns the Descripcion of the first child whose
        ' Codigo matches exactly, or an empty string when none matches, the section is missing or
        ' a child lacks Codigo or Descripcion.
        Dim path As String = "/Recursos/" & _idioma & "/Maestros/" & Maestro
        _xml_ListaNodos = _xml_Document.SelectNodes(path)
        Try
            For Each xmlNodo As Xml.XmlNode In _xml_ListaNodos.Item(0).ChildNodes

                Dim CodigoNodo As String = xmlNodo("Codigo").InnerText

                If CodigoNodo = Codigo Then
                    Return xmlNodo("Descripcion").InnerText
                End If
            Next
        Catch
            Return String.Empty
        End Try
        Return String.Empty

    End Function

#End Region
End Class
