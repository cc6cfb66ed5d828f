Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.MiroRen
Imports System.IO
Imports BradeTo.D2.Utiles
Imports System.Xml
Imports Bradeto.IURE.Depuracion.Formularios.GestorDepuracion
Imports Bradeto.IURE.Depuracion.Formularios.GestorVisualizacion
Imports Bradeto.IURE.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Interfaz
Imports Bradeto.IURE.Comunes.DataSets
Imports Bradeto.IURE.Utiles
Imports System.IO.Compression
Imports BradeTo.GrafosTR


''' <summary>
''' Remoting entry point for the registry's filing packages. Most public methods report failures
''' through a ByRef DescripcionError string instead of throwing, and outputs use "1"/"0" strings
''' rather than Booleans.
''' </summary>
<Serializable()> Public Class Agente
    Inherits MarshalByRefObject
    Implements iAgente

    ''' <summary>
    ''' This is Shared and is used by the Shared ModificaClave, so an Agente must have been
    ''' constructed before that method is called.
    ''' </summary>
    Private Shared mFormulsGlob As FormulsGlob
    Private Shared readOutput As System.Text.StringBuilder = Nothing
    ''' <summary>
    ''' Metadata exercise below this value is not handled for the transparency chart. It is
    ''' Shared, so changing it affects every instance.
    ''' </summary>
    Private Shared EjercicioMinimoTR As Integer = 1003

    ''' <summary>
    ''' Each new Agente replaces the Shared mFormulsGlob and both singletons, so all instances,
    ''' and the Shared ModificaClave, work against the most recently created one.
    ''' </summary>
    Public Sub New()
        mFormulsGlob = New FormulsGlob()
        singletonGestorDepuracion.Instancia = New GestorDepuracion(mFormulsGlob)
        singletonGestorVisualizacion.Instancia = New GestorVisualizacion(mFormulsGlob)
    End Sub

    ''' <summary>
    ''' Funcion que valida la huella digital
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="HuellaDigital">Huella digital a validar. SHA256 Base64 (Nuevas versiones), MD5 (Versiones Anteriores a 15.0.0.0)</param>
    ''' <param name="Correcta">Devuelve 1 si es correcta, 0 si es incorrecta</param>
    ''' <param name="HuellaDigitalGenerada">Huella digital generada para la huella de entrada  SHA256 Base64 (Nuevas versiones), MD5 (Versiones Anteriores a 15.0.0.0)</param>
    ''' <param name="DescripcionError">En caso de error se informa de la descripcion</param>
    ''' <remarks></remarks>
    Public Sub ValidarFirma(ByVal RutaDepositoZip As String,
                            ByVal HuellaDigital As String,
                            ByRef Correcta As String,
                            ByRef HuellaDigitalGenerada As String,
                            ByRef DescripcionError As String) Implements iAgente.ValidarFirma
        Try
            ' If hashing throws, "<NULL>" stays as the generated fingerprint.
            HuellaDigitalGenerada = "<NULL>"
            ' A fingerprint of exactly 26 characters is checked as MD5, and any other length
            ' as SHA-256 Base64. The generated value is returned in the same form so the
            ' caller can compare it.
            If HuellaDigital.Length = 26 Then
                HuellaDigitalGenerada = CalculoMD5.ObtnerMD5(RutaDepositoZip)
            Else
                HuellaDigitalGenerada = Bradeto.IURE.Utiles.CalculoSHA256.ObtnerSHA256Base64(RutaDepositoZip)
            End If

            If HuellaDigitalGenerada = HuellaDigital Then
                DescripcionError = "Huella digital válida."
                Correcta = "1"
            Else
                DescripcionError = "Huella digital incorrecta."
                Correcta = "0"
            End If

        Catch ex As Exception
            ' On an exception Correcta is not assigned, so it keeps whatever value the caller
            ' passed in.
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Valida el depósito.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="Estructura">Devuelve '1' si es correcta la estructura '0' en caso contrario</param>
    ''' <param name="ClaveDeLetras">Sin utilizar.</param>
    ''' <param name="ReglasObligatorias">Sin utilizar.</param>
    ''' <param name="ReglasRecomendadas">Sin utilizar.</param>
    ''' <param name="ValidacionXBRL">Sin utilizar.</param>
    ''' <param name="DepositoXML">Devuelve el depósito convertido en XML</param>
    ''' <param name="DescripcionError">En caso de error se devuelve la descripción</param>
    ''' <remarks></remarks>
    Public Sub Validacion(ByVal RutaDepositoZip As String,
                              ByRef Estructura As String,
                              ByRef ClaveDeLetras As String,
                              ByRef ReglasObligatorias As String,
                              ByRef ReglasRecomendadas As String,
                              ByRef ValidacionXBRL As String,
                              ByRef DepositoXML As String,
                              ByRef DescripcionError As String) Implements iAgente.Validacion
        Try
            Dim Valido As Boolean
            ' Preset to "0" so an exception inside Valida still reports an invalid structure.
            Estructura = "0"

            ' Every entry point that loads a package calls Inicializa on the shared forms
            ' object first.
            mFormulsGlob.Inicializa()

            Dim v As New Validacion(mFormulsGlob)

            v.Valida(RutaDepositoZip, Valido, ClaveDeLetras, ReglasObligatorias, ReglasRecomendadas, DepositoXML)

            If Valido Then Estructura = "1" Else Estructura = "0"

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Valida el depósito y escribe el fichero XML.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="RutaDepositoXML">Ruta relativa al depósito XML</param>
    ''' <param name="Estructura">Devuelve '1' si es correcta la estructura '0' en caso contrario</param>
    ''' <param name="ClaveDeLetras">Sin utilizar.</param>
    ''' <param name="ReglasObligatorias">Sin utilizar.</param>
    ''' <param name="ReglasRecomendadas">Sin utilizar.</param>
    ''' <param name="ValidacionXBRL">Sin utilizar.</param>
    ''' <param name="DescripcionError">En caso de error se devuelve la descripción</param>
    ''' <remarks></remarks>
    Public Sub ValidacionDepositoFichero(ByVal RutaDepositoZip As String,
                                         ByVal RutaDepositoXML As String,
                                         ByRef Estructura As String,
                                         ByRef ClaveDeLetras As String,
                                         ByRef ReglasObligatorias As String,
                                         ByRef ReglasRecomendadas As String,
                                         ByRef ValidacionXBRL As String,
                                         ByRef DescripcionError As String) Implements iAgente.ValidacionDepositoFichero
        Try
            Dim Valido As Boolean
            Estructura = "0"

            mFormulsGlob.Inicializa()

            Dim DepositoXML As String = String.Empty

            Dim v As New Validacion(mFormulsGlob)

            v.Valida(RutaDepositoZip, Valido, ClaveDeLetras, ReglasObligatorias, ReglasRecomendadas, DepositoXML)
            If Valido Then Estructura = "1" Else Estructura = "0"

            ' The file is overwritten, not appended. It is written even when the structure is
            ' invalid, but not if Valida throws.
            My.Computer.FileSystem.WriteAllText(RutaDepositoXML, DepositoXML, False)

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Rasteriza el depósito.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="RutaAprobacionCuentas">Ruta relativa a las Imágenes de la Aprobación de las Cuentas</param>
    ''' <param name="RutaDestinoImagenes">Ruta relativa a las Imágenes de salida que se depositan</param>
    ''' <remarks></remarks>
    Public Sub RasterizarDeposito(ByVal RutaDepositoZip As String,
                                  ByVal RutaAprobacionCuentas As String,
                                  ByVal RutaDestinoImagenes As String,
                                  ByRef ErroresDocs As String,
                                  ByRef DescripcionError As String) Implements iAgente.RasterizarDeposito
        Try
            Dim ColorEncontrado As Integer
            Dim subTipo As String
            subTipo = ""
            ' Fixed at 300 DPI with dithering "00" and no fingerprint recognition. Any
            ' exception in these steps skips the chart step, so DescripcionError keeps the
            ' exception text.
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, 300, Nothing, Nothing, Nothing, "", subTipo)
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, 300, subTipo, "00", False, False, Nothing, ColorEncontrado, ErroresDocs)

            'Generar el Grafo TR y guardarlo en el depósito
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, 300, DescripcionError)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Rasteriza el depósito.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="RutaAprobacionCuentas">Ruta relativa a las Imágenes de la Aprobación de las Cuentas</param>
    ''' <param name="RutaDestinoImagenes">Ruta relativa a las Imágenes de salida que se depositan</param>
    ''' <remarks></remarks>
    Public Sub RasterizarDepositoPPP(ByVal RutaDepositoZip As String,
                                     ByVal RutaAprobacionCuentas As String,
                                     ByVal RutaDestinoImagenes As String,
                                     ByVal resolucionDPI As Integer,
                                     ByRef ErroresDocs As String,
                                     ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoPPP
        Try
            Dim ColorEncontrado As Integer
            Dim subTipo As String
            subTipo = ""
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, Nothing, Nothing, Nothing, "", subTipo)
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, resolucionDPI, subTipo, "00", False, False, Nothing, ColorEncontrado, ErroresDocs)

            'Generar el Grafo TR y guardarlo en el depósito
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, DescripcionError)

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    Public Sub RasterizarDepositoHuellaDigital(ByVal RutaDepositoZip As String,
                                  ByVal RutaAprobacionCuentas As String,
                                  ByVal RutaDestinoImagenes As String,
                                  ByRef HuellaDigital As String,
                                  ByRef ErroresDocs As String,
                                  ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoHuellaDigital
        Try
            Dim ColorEncontrado As Integer
            Dim subTipo As String
            subTipo = ""
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, 300, Nothing, Nothing, Nothing, "", subTipo)
            ' Same steps as RasterizarDeposito, but the helper is asked to recognise the
            ' fingerprint and returns it in HuellaDigital.
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, 300, subTipo, "00", False, True, HuellaDigital, ColorEncontrado, ErroresDocs)

            'Generar el Grafo TR y guardarlo en el depósito
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, 300, DescripcionError)

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    Public Sub RasterizarDepositoPPPHuellaDigital(ByVal RutaDepositoZip As String,
                                                  ByVal RutaAprobacionCuentas As String,
                                                  ByVal RutaDestinoImagenes As String,
                                                  ByVal resolucionDPI As Integer,
                                                  ByRef HuellaDigital As String,
                                                  ByRef ErroresDocs As String,
                                                  ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoPPPHuellaDigital
        Try
            Dim ColorEncontrado As Integer
            Dim subTipo As String
            subTipo = ""
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, Nothing, Nothing, Nothing, "", subTipo)
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, resolucionDPI, subTipo, "00", False, True, HuellaDigital, ColorEncontrado, ErroresDocs)

            'Generar el Grafo TR y guardarlo en el depósito
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, DescripcionError)

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    'DITHERING
    Public Sub RasterizarDepositoDithering(ByVal RutaDepositoZip As String,
                                            ByVal RutaAprobacionCuentas As String,
                                            ByVal RutaDestinoImagenes As String,
                                            ByVal resolucionDPI As Integer,
                                            ByVal TipoDithering As String,
                                            ByVal ReconocerHuella As Boolean,
                                            ByRef HuellaDigital As String,
                                            ByRef ColorEncontrado As Integer,
                                            ByRef ErroresDocs As String,
                                            ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoDithering
        Try
            Dim subTipo As String
            subTipo = ""
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, Nothing, Nothing, Nothing, "", subTipo)
            ' The caller chooses the dithering type and whether to recognise the fingerprint,
            ' and ColorEncontrado comes back from the helper.
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, resolucionDPI, subTipo, TipoDithering, False, ReconocerHuella, HuellaDigital, ColorEncontrado, ErroresDocs)

            'Generar el Grafo TR y guardarlo en el depósito
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, DescripcionError)

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    Public Sub RasterizarDepositoDitheringSinSR(ByVal RutaDepositoZip As String,
                                                ByVal RutaAprobacionCuentas As String,
                                                ByVal RutaDestinoImagenes As String,
                                                ByVal resolucionDPI As Integer,
                                                ByVal TipoDithering As String,
                                                ByVal ReconocerHuella As Boolean,
                                                ByRef HuellaDigital As String,
                                                ByRef ColorEncontrado As Integer,
                                                ByRef ErroresDocs As String,
                                                ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoDitheringSinSR

        Try
            RasterizarDepositoDithering(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, resolucionDPI,
                                        TipoDithering, ReconocerHuella, HuellaDigital, ColorEncontrado, ErroresDocs, DescripcionError)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Extrae el json con la clave del deposito del deposito
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="JsonClaveVersion">Json de la clave de version</param>
    Public Sub ExtraeClaveVersion(ByVal RutaDepositoZip As String, ByRef JsonClaveVersion As String) Implements iAgente.ExtraeClaveVersion
        ' Thrown outside any Try, so the caller receives an exception rather than a message.
        ' The same holds for ExtraeVersionFormulario and CalculaSha256ESEF.
        Throw New NotImplementedException("ExtraeClaveVersion no implementado para IURE")
    End Sub

    ''' <summary>
    ''' Extrae la versión del formulario de un deposito
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <returns>Versión del formulario</returns>
    Public Function ExtraeVersionFormulario(ByVal RutaDepositoZip As String) As String Implements iAgente.ExtraeVersionFormulario
        Throw New NotImplementedException("ExtraeVersionFormulario no implementado para IURE")
    End Function

    ''' <summary>
    ''' Rasteriza el cuestionario del depósito, extrayendo así las primeras imágenes del depósito.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="RutaDestinoImagenes">Ruta relativa a las Imágenes de salida que se depositan</param>
    ''' <returns>Informacion del cuestionario</returns>
    Private Function RasterizaCuestionario(ByVal RutaDepositoZip As String,
                                           ByVal RutaDestinoImagenes As String,
                                           ByVal resolucionDPI As Integer,
                                           ByRef imagenes As Dictionary(Of String, Byte()),
                                           ByRef posicionClavesPorSubTipo As Dictionary(Of String, Dictionary(Of String, Integer)),
                                           ByRef Unidades As String,
                                           SubtipoNoPermitido As String,
                                           ByRef Subtipo As String) As InfoCuest
        ' Output file paths are built by string concatenation, so the folder needs a trailing
        ' backslash. An empty folder is left as it is and writes relative to the current
        ' directory.
        If RutaDestinoImagenes <> String.Empty AndAlso Not RutaDestinoImagenes.EndsWith("\") Then RutaDestinoImagenes += "\"
        mFormulsGlob.Inicializa()
        Dim idInstCuest As InfoCuest
        idInstCuest = CargaCuestionario(RutaDepositoZip, mFormulsGlob)
        ' Subtipo is returned ByRef, and callers pass it on to the documents helper, so the
        ' questionnaire must be rasterized before the documents.
        Subtipo = idInstCuest.COD_SUBTIPO_CUESTIONARIO
        ' An empty SubtipoNoPermitido disables this check.
        If (SubtipoNoPermitido <> "" AndAlso Subtipo = SubtipoNoPermitido) Then
            Throw New Exception("No se puede tratar el subtipo de cuestionario: " & SubtipoNoPermitido)
        End If

        Dim formul As Formul
        formul = singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, False)

        RasterizaFormulario(formul, RutaDestinoImagenes, resolucionDPI, imagenes)

        'Tengo que meter en mi cache de posiciones de claves, en caso de que no este, las posiciones de las claves
        If Not posicionClavesPorSubTipo Is Nothing AndAlso Not posicionClavesPorSubTipo.ContainsKey(idInstCuest.COD_SUBTIPO_CUESTIONARIO) Then
            Dim Enumerador As System.Collections.IEnumerator = formul.GetVisualEnumerator
            Dim visual As Galvelor.AlviLia.MiroRen.Visual
            Dim kvp As KeyValuePair(Of Integer, Galvelor.AlviLia.MiroRen.Visual)
            Dim posicionClavesEnSubtipo As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
            Do While Enumerador.MoveNext
                kvp = CType(Enumerador.Current(), KeyValuePair(Of Integer, Galvelor.AlviLia.MiroRen.Visual))
                visual = kvp.Value
                ' Keeps the lowest page per field. For example, a field seen on page 3 and
                ' then on page 1 is stored as 1.
                If posicionClavesEnSubtipo.ContainsKey(visual.NomCamp) Then
                    'Esto hay que hacerlo para saber cual es la primera página, ya que en el imagear, me recorro los
                    'claves de la primera pagina del subtipo que pasan en el filtro del tipo de vista y por eso me
                    'aseguro que aun teniendo la primera pagina lo doy.
                    If visual.NumPag < posicionClavesEnSubtipo(visual.NomCamp) Then posicionClavesEnSubtipo(visual.NomCamp) = visual.NumPag
                Else
                    posicionClavesEnSubtipo.Add(visual.NomCamp, visual.NumPag)
                End If
            Loop
            posicionClavesPorSubTipo.Add(idInstCuest.COD_SUBTIPO_CUESTIONARIO, posicionClavesEnSubtipo)
        End If

        Return idInstCuest
    End Function

    ''' <summary>
    ''' Funcion que modifica el valor de una clave en el deposito
    ''' </summary>
    ''' <param name="IdInstCuest"></param>
    ''' <param name="clave">Clave siguiendo la convención NNMMMM donde:
    ''' "NN": Número interno de página (no tiene por qué coincidir con el real, pero suele hacerlo). Puede ser 2 dígitos o todo 0.
    ''' "MMMM": Código del campo según el fichero .XML del modelo de formulario. Puede ser de longitud variable</param>
    ''' <param name="valor">Valor que se desea poner en la clave</param>
    ''' <remarks></remarks>
    Public Shared Sub ModificaClave(IdInstCuest As InfoCuest, clave As String, valor As String)
        Dim cv As Galvelor.AlviLia.IValorCampExpr

        ' An unknown key makes GetCamp return Nothing, and the change is then silently
        ' skipped.
        cv = mFormulsGlob.DameFormulValor(IdInstCuest).GetCamp(clave)

        If cv IsNot Nothing Then
            If cv.VCTipus = Galvelor.AlviLia.EVCTipus.Numeric Then
                If valor <> String.Empty Then
                    ' CDec follows the current culture and throws on non-numeric text. An
                    ' empty value stores zero.
                    cv.Valor = CDec(valor)
                Else
                    cv.Valor = Decimal.Zero
                End If
            Else
                ' Non-numeric fields take the text as it is, including an empty string.
                cv.ValStr = valor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Función que comprueba si dentro del fichero ZIP cargado en memora tiene el documento adicional
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="NombreDocumento">Nombre del fichero a buscar 
    ''' y extraer, indicado a partir del hash
    ''' </param>
    ''' <returns>True-La aplicacion ha devuelto el buffer del fichero
    ''' False-Se ha producido un error</returns>
    ''' <remarks></remarks>
    Public Shared Function TieneDocumento(RutaDepositoZip As String, NombreDocumento As String) As Boolean
        Dim fichero As System.IO.FileStream
        fichero = New System.IO.FileStream(RutaDepositoZip, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim ficheros As Dictionary(Of String, Byte())
        Try
            ' The whole package is decompressed into memory just to check entry names.
            ficheros = BradeTo.D2.Utiles.Comprimir.DescomprimirEnMemoria(fichero)
        Finally
            fichero.Close()
            fichero.Dispose()
        End Try
        For Each fi In ficheros.Keys
            ' Only the entry name is uppercased, so NombreDocumento must be passed in
            ' uppercase. The match is by prefix, not exact name.
            If fi.ToUpper.StartsWith(NombreDocumento) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Rasteriza el formularuio.
    ''' </summary>
    ''' <param name="formulario">Formulario</param>
    ''' <param name="RutaDestinoImagenes">Ruta relativa a las Imágenes de salida que se depositan</param>
    ''' <remarks></remarks>
    Private Sub RasterizaFormulario(formulario As Formul, RutaDestinoImagenes As String, resolucionDPI As Integer, ByRef imagenes As Dictionary(Of String, Byte()))
        Dim NetTramitPrint As New Galvelor.AlviLia.NetTramitPrint.NetTramitPrint
        NetTramitPrint.Open(formulario)
        Dim Paginas As List(Of Galvelor.alviLia.Visor.Negocio.stImagenMemoria)
        Try
            NetTramitPrint.EspacioSeparacionTexto = Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.Separacion
            Paginas = NetTramitPrint.ExportarCuestionarioMemTiffAmpliado(False, resolucionDPI)
        Finally
            NetTramitPrint.Close()
        End Try

        For Each pag As Galvelor.alviLia.Visor.Negocio.stImagenMemoria In Paginas
            Dim vNomFich As String = pag.nombre
            ' Pages with an empty name are neither written nor returned.
            If vNomFich <> "" Then
                ' File name is page name plus the index padded to 4 digits. For example,
                ' "PG61" with index 1 becomes "PG610001.tif".
                Dim vRutFich As String = RutaDestinoImagenes & vNomFich & pag.indice.ToString.PadLeft(4, "0"c) & ".tif"

                Dim fila As FileStream
                ' FileMode.Create overwrites an existing image with the same name.
                fila = New FileStream(vRutFich, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                fila.Write(pag.contenido, 0, pag.contenido.Length)
                fila.Close()

                If imagenes IsNot Nothing Then
                    ' Add throws if the same path was already added to the dictionary.
                    imagenes.Add(vRutFich, pag.contenido)
                End If
            End If
        Next
    End Sub

    Private Sub RasterizaDocumentosInstanciandoEXE(ByVal RutaDepositoZip As String,
                                                   ByVal RutaAprobacionCuentas As String,
                                                   ByVal RutaDestinoImagenes As String,
                                                   ByVal resolucionDPI As Integer,
                                                   ByVal subTipo As String,
                                                   ByVal TipoDithering As String,
                                                   ByVal OCR_Color As Boolean,
                                                   ByVal reconoceHuellaDigital As Boolean,
                                                   ByRef huellaDigital As String,
                                                   ByRef ColorEncontrado As Integer,
                                                   ByRef ErroresDocs As String)
        ' Always True here, so the helper is always asked to rasterize additional documents.
        Dim rastDocuAdi As Boolean = True

        Dim myProcess As New Process()

        myProcess.StartInfo.UseShellExecute = False
        myProcess.StartInfo.RedirectStandardOutput = True

        ' The helper executable must sit in the same directory as this assembly.
        myProcess.StartInfo.FileName = Path.Combine(BradeTo.D2.Utiles.Ficheros.DameRutaEnsamblado(), "BradeTo.RD2.RasterizaDocs.exe")
        ' The helper gets its settings as one "|"-separated string, and their order must match
        ' what it expects. Booleans are sent as "True"/"False", and a "|" inside any path
        ' would shift every later field.
        myProcess.StartInfo.Arguments = RutaDepositoZip & "|" & RutaAprobacionCuentas & "|" & RutaDestinoImagenes & "|" & resolucionDPI & "|" & subTipo & "|" & reconoceHuellaDigital & "|" & TipoDithering & "|" & OCR_Color & "|" & rastDocuAdi & "|"
        myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        myProcess.StartInfo.CreateNoWindow = True

        ' readOutput is Shared, so it holds the output of only one helper run at a time. It is
        ' reset here before each run.
        readOutput = New System.Text.StringBuilder()
        AddHandler myProcess.OutputDataReceived, AddressOf ReadOutputHandler

        myProcess.Start()

        myProcess.BeginOutputReadLine()

        ' WaitForExit with a timeout returns before the asynchronous output handlers have
        ' finished, so the parameterless WaitForExit follows to make sure every output line is
        ' in readOutput before it is read. The timeout is 3600 * 1000 ms, which is one hour.
        If myProcess.WaitForExit(3600 * 1000) Then
            myProcess.WaitForExit()
        Else
            ' After an hour the helper is killed, and whatever output it had written is still
            ' parsed below, so a partial reply normally ends up thrown as an exception.
            myProcess.Kill()
        End If

        Dim Resultado As String = readOutput.ToString
        myProcess.Close()

        ' In VB a string compared to Nothing with = is also equal when it is empty, so a
        ' helper that printed nothing raises this error too.
        If Resultado = Nothing Then
            Throw New Exception("ERROR en RasterizaDocs")
        Else
            ' The helper's reply has the form "1|fingerprint|color|error1|error2...". Only a
            ' reply starting with "1" counts as success, and any other text is thrown whole as
            ' the exception message.
            If Resultado(0) = "1" Then
                Dim ResultadoPartido As String()
                ResultadoPartido = Resultado.Split("|"c)
                ' A successful reply must contain at least three "|"-separated fields, because
                ' indexes 1 and 2 are read without checking.
                huellaDigital = ResultadoPartido(1)

                If huellaDigital IsNot Nothing Then
                    ' This drops a one-character prefix so the value keeps the 44-character
                    ' SHA-256 Base64 form or the 26-character form that ValidarFirma treats as
                    ' MD5. Other lengths are left as returned.
                    If huellaDigital.Length = 45 Then huellaDigital = huellaDigital.Substring(1, 44)
                    If huellaDigital.Length = 27 Then huellaDigital = huellaDigital.Substring(1, 26)
                End If

                ErroresDocs = ""
                ' CInt throws on a non-numeric field. Callers report that exception through
                ' DescripcionError.
                ColorEncontrado = CInt(ResultadoPartido(2))
                ' Fields from index 3 onward are joined back with "|", so error texts that
                ' contained "|" keep it.
                For i As Integer = 3 To ResultadoPartido.Length - 1
                    If ErroresDocs.Length > 0 Then
                        ErroresDocs = ErroresDocs & "|" & ResultadoPartido(i)
                    Else
                        ErroresDocs = ErroresDocs & ResultadoPartido(i)
                    End If
                Next
                ' The last two characters of the joined error text are dropped. A result
                ' shorter than two characters is left as it is.
                If ErroresDocs.Length >= 2 Then
                    ErroresDocs = ErroresDocs.Substring(0, ErroresDocs.Length - 2)
                End If
                Exit Sub
            End If
            Throw New Exception(Resultado)
        End If
    End Sub

    ''' <summary>
    ''' This runs on a thread-pool thread for each line the helper prints. Empty lines are
    ''' skipped, and lines are appended with no separator, so a reply split across lines is read
    ''' as one string.
    ''' </summary>
    Private Shared Sub ReadOutputHandler(sendingProcess As Object, outLine As DataReceivedEventArgs)
        If Not String.IsNullOrEmpty(outLine.Data) Then
            readOutput.Append(outLine.Data)
        End If
    End Sub

    ''' <summary>
    ''' Calcula el Hash Sha256 del paquete ESEF que se envía al DR
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="HashESEF">Hash calculado con Rueba. Mediante SHA256</param>
    ''' <param name="DescripcionError">En caso de error se devuelve la descripcion</param>
    ''' <remarks></remarks>
    Public Sub CalculaSha256ESEF(ByVal RutaDepositoZip As String,
                                 ByRef HashESEF As String,
                                 ByRef DescripcionError As String) Implements iAgente.CalculaSha256ESEF
        Throw New NotImplementedException("CalculaSha256ESEF no implementado para IURE")
    End Sub

    ''' <summary>
    ''' Rasteriza el depósito.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="RutaFicheroPDF">Ruta relativa al informe pdf QuestOnline</param>
    ''' <param name="RutaAprobacionCuentas">Ruta relativa a las Imágenes de la Aprobación de las Cuentas</param>
    ''' <param name="RutaDestinoImagenes">Ruta relativa a las Imágenes de salida que se depositan</param>
    ''' <remarks></remarks>
    Public Sub RasterizarDepositoESEF(ByVal RutaDepositoZip As String,
                                      ByVal RutaFicheroPDF As String,
                                      ByVal RutaAprobacionCuentas As String,
                                      ByVal RutaDestinoImagenes As String,
                                      ByRef ErroresDocs As String,
                                      ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoESEF

        Try
            ' Unlike the other unsupported methods, this one reports the exception through
            ' DescripcionError.
            Throw New NotImplementedException("RasterizarDepositoESEF no implementado para IURE")

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub


    ''' <summary>
    ''' Obtiene el Valor del deposito
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="idInstCuest">Información del deposito</param>
    ''' <returns>Información del formul del deposito</returns>
    Public Function DameFormulValor(RutaDepositoZip As String, ByRef idInstCuest As InfoCuest) As FormulValor Implements iAgente.DameFormulValor
        idInstCuest = CargaCuestionarioEnCache(RutaDepositoZip)

        ' This is the value set of the questionnaire just loaded into the shared forms object.
        Return mFormulsGlob.DameFormulValor(idInstCuest)
    End Function

    Public Function DameFormulValor(FicheroZip As Stream, ByRef idInstCuest As InfoCuest) As FormulValor Implements iAgente.DameFormulValor
        idInstCuest = CargaCuestionarioEnCache(FicheroZip)

        Return mFormulsGlob.DameFormulValor(idInstCuest)
    End Function

    ''' <summary>
    ''' Metadatos  los datos obligatorios de la instancia del cuestionario .
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <returns>Información del cuestionario</returns>
    Private Function CargaCuestionarioEnCache(ByVal RutaDepositoZip As String) As InfoCuest
        mFormulsGlob.Inicializa()
        Return CargaCuestionario(RutaDepositoZip, mFormulsGlob)
    End Function

    Private Function CargaCuestionarioEnCache(ByVal FicheroZip As Stream) As InfoCuest
        mFormulsGlob.Inicializa()
        Return CargaCuestionario(FicheroZip, mFormulsGlob)
    End Function

    ''' <summary>
    ''' Devuelve las imágenes de las Paginas.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <param name="Paginas">Listado de páginas a rasterizar</param>
    ''' <returns>Diccionario con las imágenes en bytes con el nombre del fichero como clave</returns>
    Public Function RasterizarPaginasDeposito(RutaDepositoZip As String,
                                              Paginas As List(Of String),
                                              ByRef DescripcionError As String) As Dictionary(Of String, Byte()) Implements iAgente.RasterizarPaginasDeposito
        Try
            ' The stream is disposed after the images are returned, since they are already
            ' held in memory.
            Using fichero As New System.IO.FileStream(RutaDepositoZip, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Return RasterizarPaginasDeposito(fichero, Paginas, DescripcionError)
            End Using
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Devuelve las imágenes de las Paginas.
    ''' </summary>
    ''' <param name="FicheroZip">objeto stream que apunta al depósito ZIP con las cuentas anuales</param>
    ''' <param name="Paginas">Listado de páginas a rasterizar</param>
    ''' <returns>Diccionario con las imágenes en bytes con el nombre del fichero como clave</returns>
    Public Function RasterizarPaginasDeposito(FicheroZip As System.IO.Stream,
                                              Paginas As List(Of String),
                                              ByRef DescripcionError As String) As Dictionary(Of String, Byte()) Implements iAgente.RasterizarPaginasDeposito
        Try
            ' Page images from a stream are always rendered at 300 DPI.
            Return RasterizaPaginasCuestionario(FicheroZip, 300, Paginas)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Rasteriza el cuestionario del depósito, extrayendo así las primeras imágenes del depósito.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta relativa al depósito</param>
    ''' <returns>Informacion del cuestionario</returns>
    Private Function RasterizaPaginasCuestionario(ByVal RutaDepositoZip As String,
                                                  resolucionDPI As Integer,
                                                  Paginas As List(Of String)) As Dictionary(Of String, Byte())
        Using fichero As New System.IO.FileStream(RutaDepositoZip, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Return RasterizaPaginasCuestionario(fichero, resolucionDPI, Paginas)
        End Using
    End Function

    ''' <summary>
    ''' Rasteriza el cuestionario del depósito, extrayendo así las primeras imágenes del depósito.
    ''' </summary>
    ''' <param name="FicheroZip">objeto stream que apunta al depósito ZIP con las cuentas anuales</param>
    ''' <returns>Informacion del cuestionario</returns>
    Private Function RasterizaPaginasCuestionario(ByVal FicheroZip As System.IO.Stream,
                                                  resolucionDPI As Integer,
                                                  Paginas As List(Of String)) As Dictionary(Of String, Byte())
        mFormulsGlob.Inicializa()
        Dim idInstCuest As InfoCuest
        idInstCuest = CargaCuestionario(FicheroZip, mFormulsGlob)

        Dim formul As Formul
        formul = singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, False)

        Return RasterizaPaginasFormulario(formul, resolucionDPI, Paginas)
    End Function

    ''' <summary>
    ''' Rasteriza un conjunto de páginas dentro del formulario del depósito
    ''' </summary>
    ''' <param name="formulario">Formulario</param>
    ''' <param name="resolucionDPI">resolucion de la imagen en DPI</param>
    ''' <param name="Paginas">Listado de páginas a rasterizar</param>
    ''' <remarks></remarks>
    Private Function RasterizaPaginasFormulario(formulario As Formul, resolucionDPI As Integer, Paginas As List(Of String)) As Dictionary(Of String, Byte())
        Dim NetTramitPrint As New Galvelor.AlviLia.NetTramitPrint.NetTramitPrint

        NetTramitPrint.Open(formulario)
        Dim ListaImagenesMemoria As List(Of Galvelor.alviLia.Visor.Negocio.stImagenMemoria)
        Try
            NetTramitPrint.EspacioSeparacionTexto = Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.Separacion
            ListaImagenesMemoria = NetTramitPrint.ExportarCuestionarioMemTiffAmpliado(False, resolucionDPI)
        Finally
            NetTramitPrint.Close()
        End Try
        Dim imagenes As Dictionary(Of String, Byte()) = New Dictionary(Of String, Byte())
        For Each pag As Galvelor.alviLia.Visor.Negocio.stImagenMemoria In ListaImagenesMemoria
            Dim vNomFich As String = pag.nombre
            ' Page names are uppercased before lookup, so the requested list must hold
            ' uppercase names. All pages are rendered and only then filtered.
            If vNomFich <> "" AndAlso Paginas.Contains(vNomFich.ToUpper) Then
                Dim nombreImg = vNomFich & pag.indice.ToString.PadLeft(4, "0"c) & ".tif"

                ' Add throws if two rendered pages give the same file name.
                imagenes.Add(nombreImg, pag.contenido)
            End If
        Next
        Return imagenes
    End Function

    ''' <summary>
    ''' Dado el fichero ZIP en memoria se crea el XML y lo extrae al disco en el directorio de trabajo de depósito
    ''' </summary>
    ''' <param name="strmZIPOrigen"></param>
    ''' <param name="mensajeError">Indica el mensaje de error en caso que lo hubiera</param>
    ''' <param name="esD2">No se utiliza</param>
    Public Function DameContenidoTRDeZip(strmZIPOrigen As Stream, ByRef Nif As String, ByRef Ejercicio As Integer, ByRef mensajeError As String, ByRef esD2 As Boolean) As Xml.XmlDocument Implements iAgente.DameContenidoTRDeZip

        ' Always False for this agent, whatever happens afterwards.
        esD2 = False ' Para indicar que no es un depósito D2

        Try
            Dim infoFormulario As Persistencia.InfoFormulario
            infoFormulario = DameInfoClaves(strmZIPOrigen, True)

            'Si es un ejercicio inferior al soportado
            'Para que puedan tratarse el agente deberia existir un metodo DameTRVacio
            'que genere fichero TR vacio

            If infoFormulario.EjercicioMetadatos < EjercicioMinimoTR Then
                mensajeError = String.Format("Ejercicio de Metadatos {0}, no tratable debe ser superior o igual a {1}", infoFormulario.EjercicioMetadatos, EjercicioMinimoTR)
                Return Nothing
            End If

            ' Nif and Ejercicio are assigned only after the exercise check passes.
            Nif = infoFormulario.CIF
            Ejercicio = infoFormulario.Ejercicio
            Dim infoTR As New XmlDocument
            infoTR = Persistencia.GenerarXML(infoFormulario, True, True)

            Return infoTR

        Catch ex As Exception
            ' Only the exception message is returned here, without the stack trace that the
            ' other entry points add.
            mensajeError = ex.Message
            Return Nothing
        End Try
    End Function

    Private Sub GeneraGrafoTR(rutaFicheroZIP As String, dirSalida As String, resolucionPaginasTR As Integer, ByRef mensaje As String)
        ' Cleared first, so callers that pass DescripcionError here get an empty value when
        ' the chart is built or skipped.
        mensaje = ""

        Dim infoGeneralDoc As Persistencia.InfoFormulario

        Dim mapaPaginasImagenes As New Dictionary(Of String, Byte())
        Try
            'Obtenemos imagenes de la pagina PG61

            Using fichero As New IO.FileStream(rutaFicheroZIP, System.IO.FileMode.Open, IO.FileAccess.Read)
                infoGeneralDoc = DameInfoClaves(fichero, True)

                ' Below the minimum exercise it returns with an empty message and writes no
                ' PDF, which callers see as success.
                If infoGeneralDoc.EjercicioMetadatos < EjercicioMinimoTR Then
                    'Si es un depósito con ejercicio inferior al indicado como mínimo, se sale con un TR vacío
                    Return
                End If


                Dim Paginas As New List(Of String) From {"PG61"}
                ' This reads from the same open stream as DameInfoClaves, so it must stay
                ' inside the Using block.
                mapaPaginasImagenes = RasterizaPaginasCuestionario(fichero, resolucionPaginasTR, Paginas)
            End Using

            Dim ListadoImagenes As New List(Of Byte())
            ListadoImagenes = mapaPaginasImagenes.Values.ToList()



            Dim myInfoTR As New BradeTo.GrafosTR.Desposito2InfoTR.InfoParticipacionesTR

            ' A load that stops on a bad row means the chart data is not valid, so no PDF is
            ' written and its reason goes back to the caller as the message.
            If Not myInfoTR.LlenarInfo(infoGeneralDoc.Claves, infoGeneralDoc.EjercicioMetadatos) Then
                mensaje = String.Join(" ", myInfoTR.Incidencias.Select(Function(i) i.Descripcion))
                'Importante, si hemos generado un error generando el Grafo de Transparencia no debe generar el fichero,
                'lo cual puede ocurrir porque esta mal y si esta mal no se debe mandar el Grafo upd
                Return
            End If
            'Si el info tr se ha generado correctamente seguimos haciendo cosas
            myInfoTR.ProcesaGrafo()

            Dim pdfGrafoTr = BradeTo.GrafosTR.InfoTR2PDF.InfoTR2Pdf.GeneraPDF(myInfoTR, ListadoImagenes)

            'Si no existe el directorio se crea
            If Not Directory.Exists(dirSalida) Then
                ' The PDF is then written as GrafoTR.pdf in this folder, replacing any earlier
                ' file.
                Directory.CreateDirectory(dirSalida)
            End If

            'Crea el fichero GrafoTR.pdf en el directorio de trabajo sin ofuscar 
            File.WriteAllBytes(Path.Combine(dirSalida, "GrafoTR.pdf"), pdfGrafoTr)

        Catch ex As Exception
            ' Exceptions become a message that includes the package path, and no PDF is
            ' written.
            mensaje = String.Format("{0}: EXCEPCIÓN. Error Generando Grafo TR {1} ", rutaFicheroZIP, ex.Message)
        End Try
    End Sub

End Class
