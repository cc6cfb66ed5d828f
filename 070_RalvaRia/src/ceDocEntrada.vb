' Loads and checks an input eDoc XML file and keeps what it finds for the properties below.
' Validar resets every field through Inicializa and normalizes the file with Util.ManejoXml. It
' then walks the XML as text with Util.XmlTexto, down through CORPME-eDoc, Datos_PRIVADO,
' Envio_Tramite and Documentos, copying registry, object, document, presenter and billing data
' into private fields. While it walks each Documento, Ficheros and Fichero it counts documents and
' files, adds up file sizes on disk and counts files in signed documents. Most properties are
' read-only, so their values come only from a call to Validar, which returns False and puts the
' message in CadError on any exception.
Imports RalvaRia.Util

Friend Class ceDocEntrada

    ''' <summary>
    ''' Whole normalized document as text, taken from XmlDocument.InnerXml before any node is read;
    ''' every later node lookup starts from it.
    ''' </summary>
    Private _strXml As String
    Private _NumeroDocumentos As Integer
    Private _NumeroFicheros As Integer
    ''' <summary>
    ''' Sum of the on-disk sizes in bytes of every listed file, ZIP files included.
    ''' </summary>
    Private _TamanioFicheros As Long
    ''' <summary>
    ''' One count per document, indexed from 1; slot 0 is created by ReDim but never written, so it
    ''' stays 0.
    ''' </summary>
    Private _NumeroFicherosPorDocumento As Integer()
    ''' <summary>
    ''' Counts files, not documents: each file of a document whose Firma_Electronica is S adds one.
    ''' </summary>
    Private _NumeroFicherosConFirma As Integer
    ''' <summary>
    ''' Part of _TamanioFicheros that comes from files whose extension is .zip in any letter case.
    ''' </summary>
    Private _TamanioFicherosZip As Long
    Private _Codigo_Registro As String
    Private _tipo_registro As String
    ''' <summary>
    ''' Raw inner text of the Objetos node, kept as it was read.
    ''' </summary>
    Private _Objetos As String
    Private _Identificacion_Documento As String
    Private _Numero_Documento As String
    Private _Fecha_Documento As String
    ''' <summary>
    ''' Billing data, only loaded from the XML when manual billing data is not allowed; otherwise it
    ''' stays the empty object made by Inicializa.
    ''' </summary>
    Private _Datos_Facturacion As ceDocEntradaDatosFacturacion
    ''' <summary>
    ''' Readable summary of the single object, built in Validar from CIF, name and IUS, CRU or
    ''' IDUFIR.
    ''' </summary>
    Private _objeto As String
    Private _Identificacion_PresentanteTipo_Personalidad As String
    Private _Identificacion_PresentanteNombre As String
    Private _Identificacion_PresentanteApellidos As String
    Private _Identificacion_PresentanteCorreo_Electronico As String

    Public Sub New()
        Inicializa()
    End Sub

    ''' <summary>
    ''' Puts every field back to its empty value so that a second call to Validar does not add its
    ''' counts and sizes to those of the first call.
    ''' </summary>
    Private Sub Inicializa()
        _strXml = String.Empty
        _NumeroDocumentos = 0
        _NumeroFicheros = 0
        _TamanioFicheros = 0
        _TamanioFicherosZip = 0
        ' Nothing here, not an empty array; it only becomes an array once a first document has
        ' been read.
        _NumeroFicherosPorDocumento = Nothing
        _NumeroFicherosConFirma = 0
        _Objetos = String.Empty
        _objeto = String.Empty
        _Identificacion_Documento = String.Empty
        _Codigo_Registro = String.Empty
        _tipo_registro = String.Empty
        ' Built fresh on each reset, so values from a previous Datos_Facturacion load are not
        ' carried over.
        _Datos_Facturacion = New ceDocEntradaDatosFacturacion
        _Numero_Documento = String.Empty
        _Fecha_Documento = String.Empty
        _Identificacion_PresentanteTipo_Personalidad = String.Empty
        _Identificacion_PresentanteNombre = String.Empty
        _Identificacion_PresentanteApellidos = String.Empty
        _Identificacion_PresentanteCorreo_Electronico = String.Empty
    End Sub

    Public ReadOnly Property strXml() As String
        Get
            Return _strXml
        End Get
    End Property

    Public ReadOnly Property NumeroDocumentos() As Integer
        Get
            Return _NumeroDocumentos
        End Get
    End Property
    Public ReadOnly Property NumeroFicheros() As Integer
        Get
            Return _NumeroFicheros
        End Get
    End Property
    Public ReadOnly Property TamanioFicheros() As Long
        Get
            Return _TamanioFicheros
        End Get
    End Property
    Public ReadOnly Property TamanioFicherosZip() As Long
        Get
            Return _TamanioFicherosZip
        End Get
    End Property
    ''' <summary>
    ''' Nothing until at least one document has been read; otherwise index 0 is unused and indexes 1
    ''' to NumeroDocumentos hold the file counts.
    ''' </summary>
    Public ReadOnly Property NumeroFicherosPorDocumento() As Integer()
        Get
            Return _NumeroFicherosPorDocumento
        End Get
    End Property
    Public Property NumeroFicherosConFirma() As Integer
        Get
            Return _NumeroFicherosConFirma
        End Get
        Set(value As Integer)
            _NumeroFicherosConFirma = value
        End Set
    End Property
    Public ReadOnly Property Objetos() As String
        Get
            Return _Objetos
        End Get
    End Property
    Public ReadOnly Property Objeto() As String
        Get
            Return _objeto
        End Get
    End Property

    Public ReadOnly Property IdentificacionDocumento() As String
        Get
            Return _Identificacion_Documento
        End Get
    End Property
    Public ReadOnly Property Datos_Facturacion() As ceDocEntradaDatosFacturacion
        Get
            Return _Datos_Facturacion
        End Get
    End Property


    Public Property Codigo_Registro() As String
        Get
            Return _Codigo_Registro
        End Get
        Set(value As String)
            _Codigo_Registro = value
        End Set
    End Property
    Public Property Tipo_Registro() As String
        Get
            Return _tipo_registro
        End Get
        Set(value As String)
            _tipo_registro = value
        End Set
    End Property

    Public Property Numero_Documento() As String
        Get
            Return _Numero_Documento
        End Get
        Set(value As String)
            _Numero_Documento = value
        End Set
    End Property
    Public Property Fecha_Documento() As String
        Get
            Return _Fecha_Documento
        End Get
        Set(value As String)
            _Fecha_Documento = value
        End Set
    End Property
    Public ReadOnly Property Identificacion_PresentanteTipo_Personalidad() As String
        Get
            Return _Identificacion_PresentanteTipo_Personalidad
        End Get
    End Property
    Public ReadOnly Property Identificacion_PresentanteNombre() As String
        Get
            Return _Identificacion_PresentanteNombre
        End Get
    End Property
    Public ReadOnly Property Identificacion_PresentanteApellidos() As String
        Get
            Return _Identificacion_PresentanteApellidos
        End Get
    End Property
    Public ReadOnly Property Identificacion_PresentanteCorreo_Electronico() As String
        Get
            Return _Identificacion_PresentanteCorreo_Electronico
        End Get
    End Property

    ''' <summary>
    ''' Checks the eDoc at PathFicheroeDoc and fills the fields, returning True only when every
    ''' required node exists, every listed file exists on disk and there is at least one document
    ''' with at least one file. Any exception is caught, its message goes to CadError and False is
    ''' returned. Fields filled before the failing step keep their values.
    ''' </summary>
    Public Function Validar(ByVal PathFicheroeDoc As String, ByRef CadError As String) As Boolean
        Dim strXml_nt As String = String.Empty
        Dim strXmlNTDatos_PRIVADO As String = String.Empty
        Dim strXmlNTEnvio_Tramite As String = String.Empty
        Dim AtrXmlNT As String = String.Empty    'Atributos del nodo de trabajo (Nodo XML en formato String)
        Dim strXmlNTObjetos As String = String.Empty
        Dim strXmlNTSociedades As String = String.Empty
        Dim strXmlNTSociedad As String = String.Empty
        Dim strXmlNTDenominacion_Social As String = String.Empty
        Dim strXmlNTCIF As String = String.Empty
        Dim strXmlNTIUS As String = String.Empty
        Dim strXmlNTBienMueble As String = String.Empty
        Dim strXmlNTBienInmueble As String = String.Empty
        Dim strXmlNTIDUFIR As String = String.Empty
        Dim strXmlNTIdentificacion_Documento As String = String.Empty
        Dim strXmlNTNumero_Documento As String = String.Empty
        Dim strXmlNTFecha_Documento As String = String.Empty
        'Identificación del presentante
        Dim strXmlNTIdentificacion_Presentante As String = String.Empty
        Dim strXmlNTPresentante As String = String.Empty
        Dim strXmlNTTipo_Personalidad As String = String.Empty
        Dim strXmlNTNombre As String = String.Empty
        Dim strXmlNTApellidos As String = String.Empty
        Dim strXmlNTDatos_Contacto As String = String.Empty

        Dim strXmlNTDatos_Facturacion As String = String.Empty
        Dim strXmlNTDocumentos As String = String.Empty
        Dim strXmlNTDocumento As String = String.Empty
        Dim strXmlNTFirma_Electronica As String = String.Empty
        Dim strXmlNTFicheros As String = String.Empty
        Dim strXmlNTFichero As String = String.Empty
        Dim strXmlNTNombre_Fichero As String = String.Empty


        '-------------------------------------------------------------------------------
        'Auxiliar
        '-------------------------------------------------------------------------------
        Dim NumeroDocumento As Integer
        Dim NumeroFichero As Integer
        Dim FirmaElectronica As Boolean
        Dim NumeroDocumentosXml As String = String.Empty
        Dim NumeroFicheros As String = String.Empty
        Dim Nombre_Fichero As String
        Dim xmlDoc As New Xml.XmlDocument
        Dim mXml As New Util.ManejoXml
        Dim mXmlTexto As New Util.XmlTexto
        Dim TipoOperacion As String = ""

        Dim OBJETO_BIEN_MUEBLE As String = ""
        Dim OBJETO_BIEN_INMUEBLE As String = ""

        Dim CRUBienMueble As String = ""
        Dim TipoObjeto As eTipoObjeto

        ' Everything below is inside one Try, so a missing node or file stops the reading at that
        ' point.
        Try
            ' Cleared first so that a True result always comes with an empty CadError.
            CadError = String.Empty

            '--
            'Inicializamos las variables de la clase
            '--
            Inicializa()

            'Verificamos si existe el fichero
            If Not IO.File.Exists(PathFicheroeDoc) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.FicheroNoExiste, PathFicheroeDoc, Nothing, Nothing))
            End If

            'Leemos el fichero normalizado
            xmlDoc = mXml.NormalizarXMLeDoc(PathFicheroeDoc, "UTF-8")
            ' The XmlDocument is only used to get normalized text; from here on all reading is
            ' done on strings.
            _strXml = xmlDoc.InnerXml
            xmlDoc = Nothing

            'Nodo eDoc
            If Not mXmlTexto.LeeNodo(_strXml, "CORPME-eDoc", strXml_nt, False, AtrXmlNT) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "CORPME-eDoc", Nothing, Nothing))
            End If
            ' The Codigo_Registro attribute is always required, even when a forced value from
            ' configuration replaces it right after.
            If Not mXmlTexto.LeeAtributo(AtrXmlNT, "Codigo_Registro", _Codigo_Registro) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElAtributo, "CORPME-eDoc : Codigo_Registro", Nothing, Nothing))
            End If

            'Miramos si ha sido forzado el codigo de registro
            If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarCodigoRegistro) Then
                ' A non-empty development setting wins over the code read from the file.
                _Codigo_Registro = Configuracion.Desarrollo.ForzarCodigoRegistro
            End If

            'Miramos el tipo de registro
            mXmlTexto.LeeAtributo(AtrXmlNT, "Tipo_Registro", _tipo_registro)
            If Not Formato.ValorNulo(_tipo_registro) Then
            Else
                _tipo_registro = Configuracion.eDocCabecera.Tipo_Registro
            End If

            'Nodo Datos_Privado
            If Not mXmlTexto.LeeNodo(strXml_nt, "Datos_PRIVADO", strXmlNTDatos_PRIVADO, False, "") Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "CORPME-eDoc/Datos_PRIVADO", Nothing, Nothing))
            End If
            If Not mXmlTexto.LeeNodo(strXmlNTDatos_PRIVADO, "Envio_Tramite", strXmlNTEnvio_Tramite, False, "") Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "CORPME-eDoc/Datos_PRIVADO/Envio_Tramite", Nothing, Nothing))
            End If


            ' Objetos is required, but the object groups inside it are not: with none of them the
            ' object summary stays empty.
            If Not mXmlTexto.LeeNodo(strXmlNTEnvio_Tramite, "Objetos", strXmlNTObjetos, False, "") Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "CORPME-eDoc/Datos_PRIVADO/Envio_Tramite/Objetos", Nothing, Nothing))
            End If
            _Objetos = strXmlNTObjetos
            'Obtenemos los valores de los Objetos
            ' - En primer lugar tenemos que saber que tipo de objeto nos están dando de alta
            ' - SEMPRE DEBE EXISTIR UN UNICO OBJETO: SOCIEDAD; BIEN MUEBLE o BIEN INMUEBLE
            ' - Sociedades
            '       * Sociedad
            '           ** Denominacion_Social
            '           ** CIF
            '           ** IUS
            ' - BienesMuebles
            '       * Bien_Mueble
            '           ** CRU
            ' - BienesInmuebles
            '       * Bien_Inmueble
            '           ** IDUFIR
            TipoObjeto = Nothing
            ' Checks are in sequence and each match overwrites TipoObjeto, so if several groups
            ' exist the last one wins: BienesInmuebles over BienesMuebles over Sociedades.
            If mXmlTexto.LeeNodo(strXmlNTObjetos, "Sociedades", strXmlNTSociedades, False, "") Then
                TipoObjeto = eTipoObjeto.Sociedad
            End If
            If mXmlTexto.LeeNodo(strXmlNTObjetos, "BienesMuebles", OBJETO_BIEN_MUEBLE, False, "") Then
                TipoObjeto = eTipoObjeto.BienMueble
            End If
            If mXmlTexto.LeeNodo(strXmlNTObjetos, "BienesInmuebles", OBJETO_BIEN_INMUEBLE, False, "") Then
                TipoObjeto = eTipoObjeto.BienInmueble
            End If
            ' With no group found TipoObjeto is still 0, which matches no Case, so _objeto is left
            ' empty.
            Select Case TipoObjeto
                Case eTipoObjeto.Sociedad
                    ' Inner reads are not checked; a missing child just leaves its string empty
                    ' and that part is left out of the summary.
                    mXmlTexto.LeeNodo(strXmlNTSociedades, "Sociedad", strXmlNTSociedad, False, "")
                    mXmlTexto.LeeNodo(strXmlNTSociedad, "Denominacion_Social", strXmlNTDenominacion_Social, False, "")
                    mXmlTexto.LeeNodo(strXmlNTSociedad, "CIF", strXmlNTCIF, False, "")
                    mXmlTexto.LeeNodo(strXmlNTSociedad, "IUS", strXmlNTIUS, False, "")
                    ' Builds the summary as CIF-name, IUS; for example CIF A1, name Soc and IUS 77
                    ' give "A1-Soc, IUS: 77", and without CIF it is "Soc, IUS: 77".
                    If Not Formato.ValorNulo(strXmlNTCIF) Then
                        _objeto = strXmlNTCIF
                    End If
                    If Not Formato.ValorNulo(strXmlNTDenominacion_Social) Then
                        ' A separator is only added when something is already in _objeto, so no
                        ' summary starts with "-" or ", ".
                        If Not Formato.ValorNulo(_objeto) Then
                            _objeto += "-"
                        End If
                        _objeto += strXmlNTDenominacion_Social
                    End If
                    If Not Formato.ValorNulo(strXmlNTIUS) Then
                        If Not Formato.ValorNulo(_objeto) Then
                            _objeto += ", "
                        End If
                        _objeto += "IUS: " + strXmlNTIUS
                    End If
                Case eTipoObjeto.BienMueble
                    mXmlTexto.LeeNodo(OBJETO_BIEN_MUEBLE, "Bien_Mueble", strXmlNTBienMueble, False, "")
                    mXmlTexto.LeeNodo(strXmlNTBienMueble, "CRU", CRUBienMueble, False, "")
                    If Not Formato.ValorNulo(CRUBienMueble) Then
                        _objeto = "CRU: " + CRUBienMueble
                    End If
                Case eTipoObjeto.BienInmueble
                    mXmlTexto.LeeNodo(OBJETO_BIEN_INMUEBLE, "Bien_Inmueble", strXmlNTBienInmueble, False, "")
                    mXmlTexto.LeeNodo(strXmlNTBienInmueble, "IDUFIR", strXmlNTIDUFIR, False, "")
                    If Not Formato.ValorNulo(strXmlNTIDUFIR) Then
                        _objeto = "CRU: " + strXmlNTIDUFIR
                    End If
            End Select


            'Nodo Identificacion_Documento
            If Not mXmlTexto.LeeNodo(strXmlNTEnvio_Tramite, "Identificacion_Documento", strXmlNTIdentificacion_Documento, False, "") Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo,
                        "CORPME-eDoc/Datos_PRIVADO/Envio_Tramite/Identificacion_Documento", Nothing, Nothing))
            End If
            _Identificacion_Documento = strXmlNTIdentificacion_Documento

            mXmlTexto.LeeNodo(strXmlNTIdentificacion_Documento, "Tipo_Operacion", TipoOperacion, True, "")
            mXmlTexto.LeeNodo(strXmlNTIdentificacion_Documento, "Numero_Documento", strXmlNTNumero_Documento, False, "")
            _Numero_Documento = strXmlNTNumero_Documento
            mXmlTexto.LeeNodo(strXmlNTIdentificacion_Documento, "Fecha_Documento", strXmlNTFecha_Documento, False, "")
            _Fecha_Documento = strXmlNTFecha_Documento


            'Identificacion_Presentante
            If mXmlTexto.LeeNodo(strXmlNTEnvio_Tramite, "Identificacion_Presentante", strXmlNTIdentificacion_Presentante, False, "") Then
                If mXmlTexto.LeeNodo(strXmlNTIdentificacion_Presentante, "Presentante", strXmlNTPresentante, False, "") Then
                    If mXmlTexto.LeeNodo(strXmlNTPresentante, "Tipo_Personalidad", strXmlNTTipo_Personalidad, False, "") Then
                        _Identificacion_PresentanteTipo_Personalidad = strXmlNTTipo_Personalidad
                    End If
                    If mXmlTexto.LeeNodo(strXmlNTPresentante, "Nombre", strXmlNTNombre, False, "") Then
                        _Identificacion_PresentanteNombre = strXmlNTNombre
                    End If
                    If mXmlTexto.LeeNodo(strXmlNTPresentante, "Apellidos", strXmlNTApellidos, False, "") Then
                        _Identificacion_PresentanteApellidos = strXmlNTApellidos
                    End If
                End If

                If mXmlTexto.LeeNodo(strXmlNTIdentificacion_Presentante, "Datos_Contacto", strXmlNTDatos_Contacto, False, "") Then
                    ' Read straight into the field, with no check of the result.
                    mXmlTexto.LeeNodo(strXmlNTDatos_Contacto, "Correo_Electronico", _Identificacion_PresentanteCorreo_Electronico, False, "")
                End If
            End If

            ' When manual billing data is allowed the node is neither required nor read.
            If Not Tramite.ParametrosEntrada.PermitirDatosFacturacionManual Then
                If Not mXmlTexto.LeeNodo(strXmlNTEnvio_Tramite, "Datos_Facturacion", strXmlNTDatos_Facturacion, False, "") Then
                    Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion", Nothing, Nothing))
                End If
                _Datos_Facturacion.CargarDatos(strXmlNTDatos_Facturacion)
            End If

            ' Documentos hangs off the CORPME-eDoc content itself, not off Envio_Tramite.
            If Not mXmlTexto.LeeNodo(strXml_nt, "Documentos", strXmlNTDocumentos, False, "") Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Documentos", Nothing, Nothing))
            End If
            mXmlTexto.LeeAtributo(strXml_nt, "Numero_Documentos", NumeroDocumentosXml)
            'Leemos el número de documentos
            NumeroDocumento = 0
            ' Reads Documento nodes one after another; the loop only stops when LeeNodo returns
            ' False, or when an exception is thrown inside.
            Do
                If Not mXmlTexto.LeeNodo(strXmlNTDocumentos, "Documento", strXmlNTDocumento, True, "") Then
                    Exit Do
                End If
                ' Two counters: the field total across the file, and NumeroDocumento, used as the
                ' array index and in error messages.
                _NumeroDocumentos += 1
                NumeroDocumento += 1
                'Leemos el número de ficheros
                NumeroFichero = 0
                FirmaElectronica = False
                mXmlTexto.LeeNodo(strXmlNTDocumento, "Firma_Electronica", strXmlNTFirma_Electronica, True, "")
                ' Only S in either case counts as signed; a missing node or any other value is
                ' treated as N.
                strXmlNTFirma_Electronica = strXmlNTFirma_Electronica.ToUpper
                If strXmlNTFirma_Electronica <> "S" Then
                    strXmlNTFirma_Electronica = "N"
                End If
                If strXmlNTFirma_Electronica = "S" Then
                    FirmaElectronica = True
                End If
                mXmlTexto.LeeAtributo(strXmlNTDocumento, "Numero_Ficheros", NumeroFicheros)
                ' Every document must have a Ficheros node, even though the file count inside is
                ' checked later.
                If mXmlTexto.LeeNodo(strXmlNTDocumento, "Ficheros", strXmlNTFicheros, True, "") Then
                Else
                    Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.DocumentoNoExisteNodo, NumeroDocumento.ToString, "Ficheros", Nothing))
                End If

                ' Same pattern as the document loop: each Fichero read adds to the total, the
                ' per-document count and, for signed documents, the signed count.
                Do
                    If Not mXmlTexto.LeeNodo(strXmlNTFicheros, "Fichero", strXmlNTFichero, True, "") Then
                        Exit Do
                    End If
                    _NumeroFicheros += 1
                    NumeroFichero += 1
                    If FirmaElectronica Then
                        _NumeroFicherosConFirma += 1
                    End If
                    ' A missing Nombre_Fichero node and an empty value give the same error
                    ' message.
                    If Not mXmlTexto.LeeNodo(strXmlNTFichero, "Nombre_Fichero", strXmlNTNombre_Fichero, False, "") Then
                        Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.DocumentoFicheroNoExisteNodoONoTieneValor, NumeroDocumento.ToString, NumeroFichero.ToString, "Nombre_Fichero"))
                    End If

                    Nombre_Fichero = strXmlNTNombre_Fichero
                    If Formato.ValorNulo(Nombre_Fichero) Then
                        Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.DocumentoFicheroNoExisteNodoONoTieneValor, NumeroDocumento.ToString, NumeroFichero.ToString, "Nombre_Fichero"))
                    End If
                    ' The name is used directly as a path, so a relative name is checked against
                    ' the current directory.
                    If Not IO.File.Exists(Nombre_Fichero) Then
                        Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.DocumentoFicheroFicheroNoExiste, NumeroDocumento.ToString, NumeroFichero.ToString, Nombre_Fichero))
                    End If
                    ' FileLen returns the size in bytes as Long; ZIP files are added to both
                    ' totals.
                    _TamanioFicheros += FileLen(Nombre_Fichero)
                    If IO.Path.GetExtension(Nombre_Fichero).ToUpper = ".ZIP" Then
                        _TamanioFicherosZip += FileLen(Nombre_Fichero)
                    End If

                Loop

                'Guardamos el número de ficheros
                If NumeroFichero = 0 Then
                    Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NodoFicherosSinNingunFichero, NumeroDocumento.ToString, Nothing, Nothing))
                End If
                ' ReDim Preserve keeps earlier counts while growing the array by one; for two
                ' documents with 3 and 1 files the array ends as {0, 3, 1}.
                ReDim Preserve _NumeroFicherosPorDocumento(NumeroDocumento)
                _NumeroFicherosPorDocumento(NumeroDocumento) = NumeroFichero

            Loop

            ' Reached when the Documentos node exists but no Documento could be read from it.
            If _NumeroDocumentos = 0 Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NodoDocumentosSinNingunDocumento, Nothing, Nothing, Nothing))
            End If

            Return True


        Catch ex As Exception
            CadError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Values start at 1 so that the default 0 left by TipoObjeto = Nothing means no object group
    ''' was found.
    ''' </summary>
    Private Enum eTipoObjeto
        Sociedad = 1
        BienMueble = 2
        BienInmueble = 3
    End Enum

End Class
