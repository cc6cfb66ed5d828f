Imports System.IO
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles
Imports Galvelor.AlviLia
Imports Galvelor.GARRATRA.Zip
Imports BradeTo.D2.Depuracion.Formularios.GestorVisualizacion
Imports Galvelor.alviLia.NetTramitPrint

Public Class IntegracionRD2

    ''' <summary>
    ''' Subtypes treated as consolidated accounts. All three load functions reject them unless
    ''' TratarConso is True.
    ''' </summary>
    Shared consos() As SubtipoCuest.Subtipos = {SubtipoCuest.Subtipos.ConsoAb, SubtipoCuest.Subtipos.ConsoNorm}

    ''' <summary>
    ''' Obtiene el formulValor deserializado a partir de los ficheros XML y XBRL depositados
    ''' </summary>
    ''' <param name="ZipD2">Fichero comprimido en Zip con los ficheros XML y XBRL</param>
    ''' <param name="TratarConso">Indica si ha llegado permiso del cliente para poder tratar cuentas consoñlidadas. Por defecto es false.</param>
    ''' <remarks>Si TratarConso=false y se integra un cuestionario de Cuentas Consolidadas se hace un throw</remarks>
    ''' <returns>El FormulValor</returns>
    ''' <history>25/05/2020 Convertido a DotNet Standard System.Xml.Xmldocument</history>
    Public Shared Function LoadFormul(ByVal ZipD2() As Byte, Optional ByVal TratarConso As Boolean = False) As Galvelor.AlviLia.FormulValor
        Dim formulvalor As FormulValor
        Dim XmlD2() As Byte
        Dim XbrlD2() As Byte

        ' Both entries are read from the same stream under fixed names, so the zip must
        ' contain exactly "deposito.XML" and "deposito.XBRL".
        Using Mcom As New MemoryStream(ZipD2)
            XmlD2 = MemoryZip.DesComprimeFichero("deposito.XML", Mcom)
            XbrlD2 = MemoryZip.DesComprimeFichero("deposito.XBRL", Mcom)
        End Using
        ' The version key comes from the XML metadata and selects how the questionnaire is
        ' loaded below.
        Dim ClaveVersion As String = UtilesClaveVersion.CalculaClaveVersionMetadatos(XmlD2)
        ' Cargamos en memoria el cuestionario
        Dim FormulsGlob As New FormulsGlob
        FormulsGlob.Inicializa()
        Dim InfoCuest As InfoCuest
        InfoCuest = Utiles.CargaCuestionarioEnFormulsGlob(XmlD2, XbrlD2, FormulsGlob, Nothing, ClaveVersion)
        ' The consolidated check runs after loading, so a rejected deposit has already been
        ' parsed into FormulsGlob. Nothing is returned for it.
        If TratarConso = False Then
            If consos.Contains(SubtipoCuest.Parse(InfoCuest.COD_SUBTIPO_CUESTIONARIO)) Then
                Throw New ApplicationException("No se pueden tratar depósitos consolidados.")
            End If
        End If
        'Rellenamos el FormulValor
        formulvalor = FormulsGlob.DameFormulValor(InfoCuest)
        Return formulvalor
    End Function

    ''' <summary>
    ''' Obtiene el formulValor deserializado a partir del XML depositado
    ''' </summary>
    ''' <param name="fichero">El XML(fichero en bytes)</param>
    ''' <param name="TratarConso">Indica si ha llegado permiso del cliente para poder tratar cuentas consoñlidadas. Por defecto es false.</param>
    ''' <remarks>Si TratarConso=false y se integra un cuestionario de Cuentas Consolidadas se hace un throw</remarks>
    ''' <returns>El FormulValor</returns>
    ''' <history>25/05/2020 Convertido a DotNet Standard System.Xml.Xmldocument</history>
    Public Shared Function LoadFormulDesdeXML(ByVal fichero() As Byte, Optional ByVal TratarConso As Boolean = False) As Galvelor.AlviLia.FormulValor
        'Calculamos el ejercicio de metadatos que utilizaremos en la integración
        Dim XmlDoc As New System.Xml.XmlDocument
        Using MStream As New MemoryStream(fichero)
            XmlDoc.Load(MStream)
        End Using
        Dim ClavesD2 As ClavesD2Persistencia.InfoClavesD2 = ClavesD2Persistencia.ConsultarXML(XmlDoc, True)
        ' With no questionnaire type in the keys, the type defaults to the exDS long name,
        ' which gives SubtipoCuest.Parse a value for the check below.
        If ClavesD2.TipoCuestionario = "" Then
            ClavesD2.TipoCuestionario = SubtipoCuest.NombreLargo(SubtipoCuest.Subtipos.exDS)
        End If
        If TratarConso = False Then
            If (consos.Contains(SubtipoCuest.Parse(ClavesD2.TipoCuestionario))) Then
                Throw New ApplicationException("No se pueden tratar depósitos consolidados.")
            End If
        End If
        Dim UltimoEjercicioMetadatos As Integer
        Dim Directorio As String = Ficheros.DameRutaEnsamblado()
        UltimoEjercicioMetadatos = Ficheros.DameUltimoEjercicioMetadatos(Directorio)
        ' A result of -1 means no metadata year folder was found next to the assembly.
        If UltimoEjercicioMetadatos = -1 Then Throw New Exception("No se ha encontrado ninguna carpeta de Metadatos en el directorio " & Directorio)
        Dim EjercicioMetadatos As Integer = ClavesD2.EjercicioDepos
        ' The deposit year is capped at the newest metadata folder. For example, deposit 2023
        ' with 2021 as the newest folder loads with 2021, while earlier years are kept as they
        ' are.
        If EjercicioMetadatos > UltimoEjercicioMetadatos Then EjercicioMetadatos = UltimoEjercicioMetadatos

        'Si la clave 2001 tiene menos de 4 caracteres se hace padleft para rellenar con 0 por delante.
        Dim claveFuente = XmlDoc.SelectSingleNode("/Esquema/Claves/Clave[Codigo=2001]")
        ' Key 2001 is padded to four digits before loading, so "7" becomes "0007". Empty or
        ' already long values are left alone. The value is taken from the node's last child.
        If claveFuente IsNot Nothing AndAlso claveFuente.LastChild.InnerText <> "" AndAlso claveFuente.LastChild.InnerText.Length < 4 Then
            claveFuente.LastChild.InnerText = claveFuente.LastChild.InnerText.PadLeft(4, "0"c)
        End If

        'Proseguimos con la conversión del formulvalor.
        Dim FormulsGlob As New FormulsGlob
        FormulsGlob.Inicializa()
        Dim InfoCuest As InfoCuest
        InfoCuest = Utiles.CargaCuestionarioEnCache(ClavesD2, EjercicioMetadatos, XmlDoc, FormulsGlob)

        'Rellenamos el FormulValor
        Dim FormulValor As FormulValor
        FormulValor = FormulsGlob.DameFormulValor(InfoCuest)
        Return FormulValor
    End Function

    ''' <summary>Obtiene el formulValor deserializado a partir del XBRL depositado</summary>
    ''' <param name="Fichero">El XBRL(fichero en bytes)</param>
    ''' <returns>El FormulValor</returns>
    ''' <history>27/06/2020 Unificación metodos LoadFormulXBRL y LoadFormulXBRL2</history>
    Public Shared Function LoadFormulDesdeXBRL(ByVal Fichero() As Byte, Optional ByVal TratarConso As Boolean = False) As Galvelor.AlviLia.FormulValor
        Dim FormulsGlob As New FormulsGlob
        FormulsGlob.Inicializa()
        Dim InfoCuest As InfoCuest
        ' XBRL-only loading passes an empty version key.
        InfoCuest = Utiles.CargaCuestionarioEnFormulsGlobSoloXBRL(Fichero, FormulsGlob, "")
        If TratarConso = False Then
            If consos.Contains(SubtipoCuest.Parse(InfoCuest.COD_SUBTIPO_CUESTIONARIO)) Then
                Throw New ApplicationException("No se pueden tratar depósitos consolidados.")
            End If
        End If
        Dim FormulValor As FormulValor
        FormulValor = FormulsGlob.DameFormulValor(InfoCuest)
        Return FormulValor
    End Function

End Class
Public Class MemoriaNormal
    Private mFormulsGlob As FormulsGlob
    Private mRutaDepositoZip As String
    Private mXmlMemoria As System.Xml.XmlDocument
    Private mXmlReplicables As New List(Of System.Xml.XmlDocument)
    Private mIdInsCuest As InfoCuest

    ''' <summary>
    ''' idInstCuest is used only for its CLAVE_VERSION, which picks the visualization
    ''' subdirectory in DameVisusMem.
    ''' </summary>
    Public Sub New(ByVal RutaDepositoZip As String, ByVal FormulsGlob As FormulsGlob, ByVal idInstCuest As InfoCuest)

        mFormulsGlob = FormulsGlob
        mRutaDepositoZip = RutaDepositoZip
        mIdInsCuest = idInstCuest
    End Sub

    ''' <summary>Rasteriza el cuestionario</summary>
    ''' <param name="RutaDestinoImagenes">Es la ruta destino de las imágenes</param>
    Public Sub Rasteriza(ByVal RutaDestinoImagenes As String, resolucionDPI As Integer, ByRef imagenes As List(Of String))
        Dim EjercicioMetadatos As Integer
        ' CargaXMLs fills EjercicioMetadatos ByRef from the XBRL taxonomy year. It also sets
        ' mXmlMemoria and mXmlReplicables, which the loop below needs.
        Dim InfoClaves As ClavesD2Persistencia.InfoClavesD2 = CargaXMLs(EjercicioMetadatos)

        ' Page numbers run on across every visualization and replicable, so each image file
        ' gets the next number in sequence.
        Dim NumPagInicial As Integer = 1
        Dim CIF As String = ""
        Dim nombre As String = ""
        ' One pass per notes visualization number, in ascending order.
        For Each VisuMem As String In DameVisusMem(EjercicioMetadatos)
            ' FormulsGlob is reinitialized before every load, so each form is built from one
            ' merged document only.
            mFormulsGlob.Inicializa()
            Dim InfoCuest As InfoCuest = CargaCuestionarioEnCache(InfoClaves, EjercicioMetadatos, mXmlMemoria)
            ' The visualization number is passed as two digits, so 3 becomes "03".
            Dim form As Galvelor.AlviLia.MiroRen.Formul = BradeTo.D2.Depuracion.Formularios.GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(InfoCuest, False, VisuMem.ToString.PadLeft(2, "0"c))
            ' CIF and name are read from the main notes document before the replicables,
            ' because the replicables are then given these values.
            ConsultaCIFyNombre(InfoCuest, CIF, nombre)
            NumPagInicial = RasterizaFormulario(form, RutaDestinoImagenes, NumPagInicial, imagenes)

            If mXmlReplicables IsNot Nothing Then
                For I As Integer = 0 To mXmlReplicables.Count - 1
                    mFormulsGlob.Inicializa()
                    InfoCuest = CargaCuestionarioEnCache(InfoClaves, EjercicioMetadatos, mXmlReplicables(I))

                    ' Replicables are given the main document's CIF and name, so their pages
                    ' carry the same company data.
                    RellenaCIFyNombre(InfoCuest, CIF, nombre)

                    form = BradeTo.D2.Depuracion.Formularios.GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(InfoCuest, False, VisuMem.ToString.PadLeft(2, "0"c))
                    ' A replicable with no filled C9 field produces no pages and does not
                    ' advance the page number.
                    If TieneClavesMemoria(form) Then
                        NumPagInicial = RasterizaFormulario(form, RutaDestinoImagenes, NumPagInicial, imagenes)
                    Else
                        'No rasterizamos, porque no hay ninguna clave de memoria
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' A missing field leaves the ByRef value as it was, so a value found for an earlier
    ''' visualization is kept.
    ''' </summary>
    Private Sub ConsultaCIFyNombre(ByVal idInstCuest As InfoCuest, ByRef CIF As String, ByRef nombre As String)
        Dim formulValor = mFormulsGlob.DameFormulValor(idInstCuest)

        If formulValor.GetCamp("C1010") IsNot Nothing Then
            CIF = formulValor.GetCamp("C1010").ValStr
        End If
        If formulValor.GetCamp("C1020") IsNot Nothing Then
            nombre = formulValor.GetCamp("C1020").ValStr
        End If

    End Sub

    ''' <summary>
    ''' Only fields present in the form are overwritten.
    ''' </summary>
    Private Sub RellenaCIFyNombre(ByVal idInstCuest As InfoCuest, ByVal CIF As String, ByVal nombre As String)
        Dim formulValor = mFormulsGlob.DameFormulValor(idInstCuest)

        If formulValor.GetCamp("C1010") IsNot Nothing Then
            formulValor.GetCamp("C1010").ValStr = CIF
        End If
        If formulValor.GetCamp("C1020") IsNot Nothing Then
            formulValor.GetCamp("C1020").ValStr = nombre
        End If
    End Sub

    ''' <summary>Carga el fichero ZIP del depósito que contendrá un XML y un XBRL</summary>
    ''' <param name="EjercicioMetadatos"></param>
    ''' <history>28/05/2020 Cambiado XmlDocument a System.Xml.XmlDocument</history>
    Private Function CargaXMLs(ByRef EjercicioMetadatos As Integer) As ClavesD2Persistencia.InfoClavesD2
        'Descomprimimos los ficheros y leemos el XML y el XBRL
        Dim FicheroXML() As Byte = Nothing
        Dim FicheroXBRL() As Byte = Nothing
        Dim EstructuraCorrecta As Boolean
        ' EstructuraCorrecta is False when either entry is missing from the zip. That case
        ' ends in the exception below.
        DescomprimeXBRLyXML(mRutaDepositoZip, FicheroXML, FicheroXBRL, EstructuraCorrecta)
        If EstructuraCorrecta Then

            'Extraemos la clave de versión a partir del fichero XML
            Dim claveVersion As String = String.Empty
            ' The version key is later used as the metadata subdirectory for the XBRL
            ' translation.
            Utiles.CalculaClaveVersion(FicheroXML, claveVersion)

            ' Leemos el XML del depósito
            Dim XmlD2Memoria As System.Xml.XmlDocument = LeeDepositoXML(FicheroXML)

            Dim InfoClaves As ClavesD2Persistencia.InfoClavesD2 = ClavesD2Persistencia.ConsultarXML(XmlD2Memoria, True)
            Dim XbrlReplicablesD2 As List(Of System.Xml.XmlDocument) = Nothing
            Dim XbrlMemoria As System.Xml.XmlDocument = Nothing
            ' This also sets EjercicioMetadatos from the taxonomy year, possibly adjusted for
            ' 2010–2015 deposits.
            LeeDepositoXBRL(FicheroXBRL, XbrlMemoria, XbrlReplicablesD2, EjercicioMetadatos, claveVersion)

            'Cargamos el deposito completo: fusionamos el XML y XBRL de memoria, del deposito completo
            mXmlMemoria = ClavesD2Persistencia.FusionarDepositos(XbrlMemoria, XmlD2Memoria, True)

            'Cargamos el deposito completo: fusionamos el XML y XBRL replicables, del deposito completo
            mXmlReplicables.Clear()
            For Each XmlReplicable As System.Xml.XmlDocument In XbrlReplicablesD2
                ' The same deposit XML is merged with each replicable, so every replicable
                ' keeps the deposit keys.
                mXmlReplicables.Add(ClavesD2Persistencia.FusionarDepositos(XmlReplicable, XmlD2Memoria, True))
            Next
            Return InfoClaves
        Else
            Throw New Exception("Estructura del depósito incorrecta")
        End If
    End Function

    ''' <summary>
    ''' 25/05/2020 Convertido a DotNet Standard System.Xml.Xmldocument
    ''' </summary>
    ''' <param name="FicheroXML">Son los bytes del fichero XML depositado</param>
    ''' <returns>Returns a System.Xml.XmlDocument</returns>
    ''' <history>
    '''     25/05/2020  Convertido a DotNet Standard System.Xml.Xmldocument
    ''' </history>
    Private Shared Function LeeDepositoXML(ByVal FicheroXML() As Byte) As System.Xml.XmlDocument
        Dim Msal As New MemoryStream(FicheroXML)
        Dim XmlDoc As New System.Xml.XmlDocument
        XmlDoc.Load(Msal)
        Msal.Close()
        Return XmlDoc
    End Function

    ''' <summary>Lee el fichero XBRL y devuelve el XBRL de memoria y los replicables</summary>
    ''' <param name="FicheroXBRL">Es el fichero XBRL del depósito leido en memoria</param>
    ''' <param name="XBRLMemoria">Es el XBRL de Memoria</param>
    ''' <param name="XBRLReplicables">Es una lista con los XBRL's de Replicables que contiene el depósito</param>
    ''' <history>
    '''     25/05/2020  Convertido a DotNet Standard System.Xml.Xmldocument
    ''' </history>
    Private Sub LeeDepositoXBRL(ByVal FicheroXBRL() As Byte, ByRef XBRLMemoria As System.Xml.XmlDocument, ByRef XBRLReplicables As List(Of System.Xml.XmlDocument), ByRef ejercicioMetadatos As Integer, ByVal subDirectorioVersion As String)
        Dim Traductor As New BradeTo.D2.GestorXBRL.Traductor
        Dim msgError As String = String.Empty
        Dim XmlDoc As New System.Xml.XmlDocument
        Dim Msal As New MemoryStream(FicheroXBRL)
        XmlDoc.Load(Msal)
        Msal.Close()
        ' -1 means the taxonomy is not recognized.
        ejercicioMetadatos = Traductor.DameAñoTaxonomia(XmlDoc, -1)
        If ejercicioMetadatos = -1 Then
            Throw New Exception("Taxonomía no reconocida. " & msgError)
        End If
        ' The translation is fixed to plan 2007 and type "CBB", matching the values used in
        ' CargaCuestionarioEnCache.
        Dim resultado As Boolean = Traductor.ObtenerD2_ConReplicables(XmlDoc, ejercicioMetadatos, subDirectorioVersion, 2007, "CBB", XBRLMemoria, XBRLReplicables, msgError, Nothing)
        'Podemos controlar el caso en el que llamamos con año de Metadatos = 2015 y el origen es un D2 con año de Metadatos menor o igual a 2014 y el XBRL Traducido. Las taxonomias son diferentes, sobre todo, el PGC es incompatible
        If ejercicioMetadatos >= 2010 AndAlso ejercicioMetadatos < 2016 Then
            'Comprobamos si el ejercicio de Metadatos es D2 o no. Al comprobarlo por el ejercicio deposito de D2 directamente, nos cubrimos si un usuario importa en 2015 un PYME de D2 de 2014, con plan contable y llame a la traduccion con un ejercicio de 2015. Se traduce a 2014.
            Dim clavesD2 As ClavesD2Persistencia.InfoClavesD2 = ClavesD2Persistencia.ConsultarXML(XBRLMemoria, True)
            ' For a 2010–2015 taxonomy, the deposit year from the translated XBRL wins, capped
            ' at EjercicioAplicacion. For example, taxonomy 2015 with a 2014 deposit loads
            ' with 2014.
            If clavesD2.EjercicioDepos >= 2010 AndAlso clavesD2.EjercicioDepos < 2016 Then
                If clavesD2.EjercicioDepos <= D2.Utiles.Constantes.EjercicioAplicacion Then
                    ejercicioMetadatos = clavesD2.EjercicioDepos
                Else
                    ejercicioMetadatos = D2.Utiles.Constantes.EjercicioAplicacion
                End If
            End If
        End If
        If resultado = False Then
            Throw New Exception("Error al leer el fichero XBRL. " & msgError)
        End If
        Return
    End Sub

    ''' <summary>Descomprime los ficheros que forman el depósito (XBRL y XML) de un fichero comprimido, devolviendo los stream de los mismos</summary>
    ''' <param name="ficheroZIP">Es el fichero comprimido con el depósito</param>
    ''' <param name="ficheroXML">Es el stream del XML contenido en el fichero comprimido</param>
    ''' <param name="ficheroXBRL">Es el stream del XBRL contenido en el fichero comprimido</param>
    ''' <param name="estructuraCorrecta">Indica si el fichero comprimido tenía los datos esperados</param>
    Private Shared Sub DescomprimeXBRLyXML(ByVal ficheroZIP As String, ByRef ficheroXML() As Byte, ByRef ficheroXBRL() As Byte, ByRef estructuraCorrecta As Boolean)
        ' The file is opened read-only and closed in Finally, including when decompression
        ' throws.
        Dim filePath As Stream = New FileStream(ficheroZIP, FileMode.Open, FileAccess.Read)
        Try
            ficheroXML = Galvelor.GARRATRA.Zip.MemoryZip.DesComprimeFichero("deposito.XML", filePath)
            ficheroXBRL = Galvelor.GARRATRA.Zip.MemoryZip.DesComprimeFichero("deposito.XBRL", filePath)
            If ficheroXML IsNot Nothing AndAlso ficheroXBRL IsNot Nothing Then
                estructuraCorrecta = True
            Else
                estructuraCorrecta = False
            End If
        Catch ex As Exception
            ' The flag is set before rethrowing, but the caller does not see it because the
            ' exception propagates.
            estructuraCorrecta = False
            Throw
        Finally
            filePath.Close()
        End Try
    End Sub

    ''' <summary>Devuelve el conjunto de visualizaciones de memoria para una taxonomía</summary>
    ''' <param name="ejercicio">Es el número de la taxonomía a procesar</param>
    ''' <remarks>Metadatos\D2\D2_{ejercicio}\Visuales Normales\Visual_CBB_Mem Normal_{numVisualizacion}_{suNombre}.xbrl.xml</remarks>
    Private Function DameVisusMem(ByVal ejercicio As Integer) As List(Of Integer)
        Dim subDirectorioVersion As String = String.Empty
        If mIdInsCuest.CLAVE_VERSION IsNot Nothing Then
            If mIdInsCuest.CLAVE_VERSION.DepositoD2 Then
                subDirectorioVersion = mIdInsCuest.CLAVE_VERSION.Datos.VersionMetadatos
            End If
        End If

        Dim dirVisuNormales As String = Ficheros.DameRutaMetadatos(ejercicio)
        ' The version subdirectory is used only for D2 deposits and only if that folder
        ' exists. Otherwise the base metadata folder is used.
        If subDirectorioVersion <> String.Empty AndAlso IO.Directory.Exists(dirVisuNormales & "\" & subDirectorioVersion) Then
            dirVisuNormales = dirVisuNormales & "\" & subDirectorioVersion
        End If
        dirVisuNormales = dirVisuNormales & "\"
        Dim visus As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(dirVisuNormales)

        Dim resul As New List(Of Integer)
        For Each visu As String In visus
            visu = Path.GetFileNameWithoutExtension(visu)
            If (visu.Contains("Visual_CBB_Mem Normal")) Then
                ' Names follow "Visual_CBB_Mem Normal_{n}_{name}", so index 3 is the number.
                ' "Visual_CBB_Mem Normal_5_X" gives 5. A non-numeric index 3 makes CType
                ' throw.
                Dim datos() As String = visu.Split("_"c)
                resul.Add(CType(datos(3), Integer))
            End If
        Next
        ' Sorting makes page order follow the visualization number rather than the order in
        ' which the directory lists files.
        resul.Sort()

        Return resul
    End Function

    ''' <summary>Carga el cuestionario en el caché de carga</summary>
    ''' <param name="ejercicioMetadatos">Es el ejercicio</param>
    ''' <param name="xmlFusion">Es el XML+XBRL fusionado</param>
    Private Function CargaCuestionarioEnCache(ByVal infoClaves As ClavesD2Persistencia.InfoClavesD2, ByVal ejercicioMetadatos As Integer, ByVal xmlFusion As System.Xml.XmlDocument) As InfoCuest
        Dim InfoCuest As New InfoCuest
        InfoCuest.CIF = infoClaves.CIF
        InfoCuest.COD_EJERCICIO_DEPOSITO = infoClaves.EjercicioDepos
        InfoCuest.COD_EJERCICIO_METADATOS = ejercicioMetadatos
        ' These fixed values (company "0", plan 2007, type "CBB", quarter 0, subtype "Mem
        ' Normal") identify the normal notes questionnaire that DameFormul is asked for.
        InfoCuest.COD_ID_EMPRESA = "0"
        InfoCuest.COD_PLAN_CONTABLE = 2007
        InfoCuest.COD_TIPO_CUESTIONARIO = "CBB"
        InfoCuest.COD_TRIMESTRE = 0
        InfoCuest.DESCRIPCION = infoClaves.Descripcion
        InfoCuest.MEMORIA_NORMALIZADA = infoClaves.MemoriaNormalizada
        InfoCuest.RAZON_SOCIAL = infoClaves.RazonSocial
        InfoCuest.COD_SUBTIPO_CUESTIONARIO = "Mem Normal"

        'Cargamos el deposito completo: fusionamos el XML y XBRL obtenidos
        mFormulsGlob.CargaCuestionario(InfoCuest, xmlFusion)

        Return InfoCuest
    End Function

    ''' <summary>Indicará si el formulario tiene rellena alguna clave de memoria</summary>
    ''' <param name="formulario">Es el formulario sobre el que se hará la búsqueda</param>
    ''' <returns>Devuelve True en caso de que tenga rellena alguna clave cuyo código comience por 9</returns>
    Private Function TieneClavesMemoria(ByVal formulario As Galvelor.AlviLia.MiroRen.Formul) As Boolean
        ' Returns True at the first field whose name starts with "C9" and has a non-empty
        ' value.
        Dim Visuals As IDictionaryEnumerator = formulario.GetVisualEnumerator()
        While Visuals.MoveNext()
            Dim VI As Galvelor.AlviLia.MiroRen.Visual = Visuals.Value
            If VI.CampVisu.VCampExprProp.Nom.StartsWith("C9") AndAlso VI.CampVisu.VCampExprProp.ValStr <> String.Empty Then
                'Cuando el formulario tenga alguna clave rellena
                Return True
            End If
        End While
        'Cuando el formulario sea vacío
        Return False
    End Function

    Private Function RasterizaFormulario(ByVal formulario As Galvelor.AlviLia.MiroRen.Formul, ByVal RutaDestinoImagenes As String, ByVal NumPagInicial As Integer, ByRef imagenes As List(Of String)) As Integer
        Dim NetTramitPrint As New Galvelor.AlviLia.NetTramitPrint.NetTramitPrint

        'Abrimos el formulario
        NetTramitPrint.Open(formulario)

        'Exportamos las páginas asociados al formulario, en memoria
        NetTramitPrint.EspacioSeparacionTexto = Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.Pequeno
        ' Each exported image is a separate page.
        Dim ImgExportadasMem As List(Of Galvelor.alviLia.Visor.Negocio.stImagenMemoria) = NetTramitPrint.ExportarCuestionarioMemTiff()

        'Guardamos las imágenes en disco
        For Each ImgExportada As Galvelor.alviLia.Visor.Negocio.stImagenMemoria In ImgExportadasMem
            ' Images with an empty name are skipped and do not use up a page number.
            If ImgExportada.nombre <> "" Then
                ' The path is concatenated directly, so RutaDestinoImagenes must end with a
                ' separator. The page number is padded to four digits, so page 12 gives
                ' "...0012.tif". FileMode.Create overwrites any existing file.
                Dim nombreImagen As String = RutaDestinoImagenes & ImgExportada.nombre & NumPagInicial.ToString.PadLeft(4, "0"c) & ".tif"
                Dim fichero As FileStream = New System.IO.FileStream(
                                                nombreImagen,
                                                System.IO.FileMode.Create,
                                                System.IO.FileAccess.Write)
                fichero.Write(ImgExportada.Contenido, 0, ImgExportada.Contenido.Length)
                fichero.Close()
                ' With imagenes set to Nothing, the files are still written but not listed.
                If imagenes IsNot Nothing Then imagenes.Add(nombreImagen)
                NumPagInicial += 1
            End If
        Next
        ' Returns the next free page number, for the next form to continue from.
        Return (NumPagInicial)
    End Function
End Class
