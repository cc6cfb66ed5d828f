Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.MiroRen
Imports Galvelor.GARRATRA.Zip
Imports BradeTo.D2.Comunes
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Formularios.GestorDepuracion
Imports BradeTo.D2.Depuracion.Formularios.GestorVisualizacion
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles
Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.Estructuras
Imports BradeTo.RD2.Recepcion
Imports BradeTo.GrafosTR.InfoTR2PDF
Imports System.Configuration
Imports System.IO
Imports System.Xml

''' <summary>
''' Agente
'''</summary>
<System.Serializable> _
Public Class Agente
    Inherits MarshalByRefObject
    Implements iAgente

    ''' <summary>
    ''' These are Shared, so every Agente instance uses the same form set.
    ''' </summary>
    Shared mFormulsGlob As FormulsGlob
    Private Shared readOutput As Text.StringBuilder = Nothing

    'OJO Hay una clave en Web.Config de BradeTo.RecepcionD2.Aplicacion que debe ser la misma EjercicioMinimoTR
    Private Shared EjercicioMinimoTR As Integer = 2022
    Private Shared versionMinimaTR As Integer = 4

    ''' <summary>
    ''' Each construction replaces the Shared form set and both singletons. This affects instances
    ''' created earlier as well.
    ''' </summary>
    Public Sub New()
        mFormulsGlob = New FormulsGlob
        singletonGestorDepuracion.Instancia = New GestorDepuracion(mFormulsGlob)
        singletonGestorVisualizacion.Instancia = New GestorVisualizacion(mFormulsGlob)
    End Sub

    ''' <summary>
    ''' Verificación de huella digital o firma de los XBRL.
    ''' Se le pasa el Zip y una huella digital.
    ''' Calcula la huella digital del Zip y la compara con la recibida.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del Zip del depósito</param>
    ''' <param name="HuellaDigital">La huella digital.</param>
    ''' <param name="Correcta">(OUT) Indicador si la HuellaDigital es correcta</param>
    ''' <param name="HuellaDigitalGenerada">(OUT) La huella digital calculada</param>
    ''' <param name="DescripcionError">(OUT) Descripción en caso de error</param>
    Public Sub ValidarFirma(ByVal RutaDepositoZip As String, ByVal HuellaDigital As String, ByRef Correcta As String, ByRef HuellaDigitalGenerada As String, ByRef DescripcionError As String) Implements iAgente.ValidarFirma
        Try
            ' If the hash computation throws, the caller sees "<NULL>" as the generated
            ' fingerprint, and Correcta keeps the value it was passed in with.
            HuellaDigitalGenerada = "<NULL>"
            ' A 26-character fingerprint selects MD5. Any other length, including the 44 of a
            ' base64 SHA-256, selects SHA-256.
            If HuellaDigital.Length = 26 Then
                'Esta cadena de 26 caracteres sobra pues el hash base64 ya mide 44 caracteres y no pueden ser mas largos
                HuellaDigitalGenerada = CalculoMD5.ObtnerMD5(RutaDepositoZip)
            Else
                'Realmete no es cadena base64 sino una cadena HEXADECIMAL
                HuellaDigitalGenerada = CalculoSHA256.ObtnerSHA256Base64(RutaDepositoZip)
            End If

            ' The received fingerprint must match the computed one exactly. Any difference gives
            ' "0".
            If HuellaDigitalGenerada = HuellaDigital Then
                Dim cadCorrecta As String
                cadCorrecta = "Huella digital válida."
                DescripcionError = cadCorrecta
                Correcta = "1"
            Else
                Dim cadCorrecta As String
                cadCorrecta = "Huella digital incorrecta."
                DescripcionError = cadCorrecta
                Correcta = "0"
            End If
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Valida estructura, claves y reglas de validación
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del fichero compactado</param>
    ''' <param name="Estructura">(OUT) Devuelve "1" si la estructura es correcta o "0" en caso contrario</param>
    ''' <param name="ClaveDeLetras">(OUT) ClaveDeLetras en formato cadena XML</param>
    ''' <param name="ReglasObligatorias">(OUT) Reglas de validación obligatorias en formato cadena XML (si no hay, devuelve vacío)</param>
    ''' <param name="ReglasRecomendadas">(OUT) Reglas de validación recomendadas en formato cadena XML (si no hay, devuelve vacío)</param>
    ''' <param name="ValidacionXBRL">(OUT) Validación XBRL de documentos incluidos en el fichero compactado</param>
    ''' <param name="DepositoXML">(OUT) Información completa del depósito en formato XML</param>
    ''' <param name="DescripcionError">(OUT) Descripción en caso de error</param>
    Public Sub Validacion(ByVal RutaDepositoZip As String, ByRef Estructura As String, ByRef ClaveDeLetras As String,
                          ByRef ReglasObligatorias As String, ByRef ReglasRecomendadas As String, ByRef ValidacionXBRL As String,
                          ByRef DepositoXML As String, ByRef DescripcionError As String) Implements iAgente.Validacion
        Dim validado As Boolean
        Dim TieneXBRL As Boolean

        Try
            ' This runs before Estructura is set to "0", so a failure reading the keys leaves
            ' Estructura as the caller passed it.
            TieneXBRL = SubtipoCuest.TieneXBRL(SubtipoCuest.Parse(Utiles.DameInfoClaves(RutaDepositoZip, False).TipoCuestionario))

            'Esto se hace para inicializar los valores por defecto y metadatos
            'Se pasa un bool para que sepa cuándo debe hacer el firmado o no
            Estructura = "0"
            ' This resets the Shared form set so the validation does not see the previous filing's
            ' values.
            mFormulsGlob.Inicializa()
            Dim validador As New Validacion(mFormulsGlob)
            validador.Valida(RutaDepositoZip, TieneXBRL, validado, ClaveDeLetras, ReglasObligatorias, ReglasRecomendadas, DepositoXML)
            If validado Then
                Estructura = "1"
            Else
                Estructura = "0"
            End If
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Valida estructura, claves y reglas de validación
    ''' y genera los datos necesarios que despues se utilizan desde C# WinForms
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del fichero compactado</param>
    ''' <param name="Estructura">(OUT) Devuelve "1" si la estructura es correcta o "0" en caso contrario</param>
    ''' <param name="ClaveDeLetras">(OUT) ClaveDeLetras en formato cadena XML</param>
    ''' <param name="ReglasObligatorias">(OUT) Reglas de validación obligatorias en formato cadena XML (si no hay, devuelve vacío)</param>
    ''' <param name="ReglasRecomendadas">(OUT) Reglas de validación recomendadas en formato cadena XML (si no hay, devuelve vacío)</param>
    ''' <param name="ValidacionXBRL">(OUT) Validación XBRL de documentos incluidos en el fichero compactado</param>
    ''' <param name="DescripcionError">(OUT) Descripción en caso de error</param>
    ''' <remarks></remarks>
    Public Sub ValidacionDepositoFichero(ByVal RutaDepositoZip As String, ByVal RutaDepositoXML As String, ByRef Estructura As String, ByRef ClaveDeLetras As String,
                          ByRef ReglasObligatorias As String, ByRef ReglasRecomendadas As String, ByRef ValidacionXBRL As String,
                          ByRef DescripcionError As String) Implements iAgente.ValidacionDepositoFichero
        Dim validado As Boolean
        Dim TieneXBRL As Boolean
        Dim DepositoXML As String

        Try
            TieneXBRL = SubtipoCuest.TieneXBRL(SubtipoCuest.Parse(Utiles.DameInfoClaves(RutaDepositoZip, False).TipoCuestionario))

            Estructura = "0"
            mFormulsGlob.Inicializa()
            DepositoXML = String.Empty
            Dim validador As New Validacion(mFormulsGlob)
            validador.Valida(RutaDepositoZip, TieneXBRL, validado, ClaveDeLetras, ReglasObligatorias, ReglasRecomendadas, DepositoXML)
            If validado Then
                Estructura = "1"
            Else
                Estructura = "0"
            End If

            ' The XML is written only after validation completes, and it replaces any existing
            ' file. If validation throws, no file is written.
            My.Computer.FileSystem.WriteAllText(RutaDepositoXML, DepositoXML, False)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' - Rasteriza el cuestionario 
    ''' - Rasteriza los documentos
    ''' - Genera el grafo de la TR y lo imprimie en RutaDestinoImagenes con nombre GrafoTR.pdf 
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="RutaAprobacionCuentas"></param>
    ''' <param name="RutaDestinoImagenes"></param>
    ''' <param name="ErroresDocs"></param>
    ''' <param name="DescripcionError"></param>
    Public Sub RasterizarDeposito(ByVal RutaDepositoZip As String,
                                  ByVal RutaAprobacionCuentas As String,
                                  ByVal RutaDestinoImagenes As String,
                                  ByRef ErroresDocs As String,
                                  ByRef DescripcionError As String) Implements iAgente.RasterizarDeposito
        Dim totalDocumentosRasterizar As Integer
        Try
            'Primero se rasteriza el cuestionario
            Dim Subtipo As String = ""
            ' The questionnaire step must run first, because it sets Subtipo, which the document
            ' step needs.
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, 300, True, False, Nothing, Nothing, Nothing, "", Subtipo)
            'Despues se rasterizan los documentos
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, 300, Subtipo, "00", False, False, Nothing, totalDocumentosRasterizar, ErroresDocs, "")
            ' DescripcionError receives only the chart's non-blocking message. An exception from
            ' the earlier steps skips the chart entirely.
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, 300, DescripcionError)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Rasteriza el cuestionario y los documentos adjuntos de un depósito a 'resolucionDPI'
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="RutaAprobacionCuentas"></param>
    ''' <param name="RutaDestinoImagenes"></param>
    ''' <param name="resolucionDPI">Resolución del TIFF</param>
    ''' <param name="ErroresDocs"></param>
    ''' <param name="DescripcionError"></param>
    ''' <remarks></remarks>
    Public Sub RasterizarDepositoPPP(ByVal RutaDepositoZip As String,
                                  ByVal RutaAprobacionCuentas As String,
                                  ByVal RutaDestinoImagenes As String,
                                  ByVal resolucionDPI As Integer,
                                  ByRef ErroresDocs As String,
                                  ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoPPP
        Dim totalDocumentosRasterizar As Integer
        Try
            'Primero se rasteriza el cuestionario
            Dim Subtipo As String = ""
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, True, False, Nothing, Nothing, Nothing, "", Subtipo)
            'Despues se rasterizan los documentos
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, resolucionDPI, Subtipo, "00", False, False, Nothing, totalDocumentosRasterizar, ErroresDocs, "")
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, DescripcionError)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Esta función añade el reconocimiento de la huella digital
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="RutaAprobacionCuentas"></param>
    ''' <param name="RutaDestinoImagenes"></param>
    Public Sub RasterizarDepositoHuellaDigital(ByVal RutaDepositoZip As String,
                                  ByVal RutaAprobacionCuentas As String,
                                  ByVal RutaDestinoImagenes As String,
                                  ByRef HuellaDigital As String,
                                  ByRef ErroresDocs As String,
                                  ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoHuellaDigital
        Dim totalDocumentosRasterizar As Integer
        Try
            'Primero se rasteriza el cuestionario
            Dim Subtipo As String = ""
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, 300, True, False, Nothing, Nothing, Nothing, "", Subtipo)
            'Despues se rasterizan los documentos
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, 300, Subtipo, "00", False, True, HuellaDigital, totalDocumentosRasterizar, ErroresDocs, "")
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, 300, DescripcionError)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary> 
    ''' Esta función añade el reconocimiento de la huella digital
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="RutaAprobacionCuentas"></param>
    ''' <param name="RutaDestinoImagenes"></param>
    ''' <param name="resolucionDPI">Resolución del TIFF</param>
    ''' <param name="HuellaDigital"></param>
    ''' <param name="ErroresDocs"></param>
    ''' <param name="DescripcionError"></param>
    ''' <remarks></remarks>
    Public Sub RasterizarDepositoPPPHuellaDigital(ByVal RutaDepositoZip As String,
                                  ByVal RutaAprobacionCuentas As String,
                                  ByVal RutaDestinoImagenes As String,
                                  ByVal resolucionDPI As Integer,
                                  ByRef HuellaDigital As String,
                                  ByRef ErroresDocs As String,
                                  ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoPPPHuellaDigital
        Dim totalDocumentosRasterizar As Integer
        Try
            'Primero se rasteriza el cuestionario
            Dim Subtipo As String = ""
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, True, False, Nothing, Nothing, Nothing, "", Subtipo)
            'Despues se rasterizan los documentos
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, resolucionDPI, Subtipo, "00", False, True, HuellaDigital, totalDocumentosRasterizar, ErroresDocs, "")
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, DescripcionError)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Esta función añade el reconocimiento de la huella digital
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="RutaAprobacionCuentas"></param>
    ''' <param name="RutaDestinoImagenes"></param>
    ''' <param name="resolucionDPI">Resolución del TIFF</param>
    ''' <param name="HuellaDigital"></param>
    ''' <param name="ErroresDocs"></param>
    ''' <param name="DescripcionError"></param>
    ''' <remarks></remarks>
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
            'Primero se rasteriza el cuestionario
            Dim Subtipo As String = ""
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, True, False, Nothing, Nothing, Nothing, "", Subtipo)
            'Despues se rasterizan los documentos
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, resolucionDPI, Subtipo, TipoDithering, False, ReconocerHuella, HuellaDigital, ColorEncontrado, ErroresDocs, "")
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, DescripcionError)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Variación de "RasterizaDepositoDithering" para la opción de rasterización sin separadores
    ''' El NetTramitPrint.dll tiene que tratar de forma especial ZIPS con esta caracteristica:
    ''' La caracteristíca SR en estos ZIPS es que no trae el nombre del documneto,
    ''' Sólo trae una letra separadora de documetnos y un nº de pagina
    ''' El tratamiento cuando no es SR es que el 1º fichero (normalmete la carta) es el nombre del 1er fichero.
    ''' Esto en ZIPS SR no es posible, existste un 'Nombre de documento incorrecto' que ha hecho que llevemos el tema SR sin soporte.
    ''' </summary>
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
            'Primero se rasteriza el cuestionario
            Dim Subtipo As String = ""
            ' ZipSinSR = True is the only difference from RasterizarDepositoDithering, and it
            ' reaches only the Flei zip generation.
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, True, True, Nothing, Nothing, Nothing, "", Subtipo)
            'Despues se rasterizan los documentos
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, resolucionDPI, Subtipo, TipoDithering, False, ReconocerHuella, HuellaDigital, ColorEncontrado, ErroresDocs, "")
            GeneraGrafoTR(RutaDepositoZip, RutaDestinoImagenes, resolucionDPI, DescripcionError)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Extra la clave version del deposito
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del Zip del depósito</param>
    ''' <param name="JsonClaveVersion">Devuelve el json clave version</param>    
    Public Sub ExtraeClaveVersion(ByVal RutaDepositoZip As String, ByRef JsonClaveVersion As String) Implements iAgente.ExtraeClaveVersion
        Dim ClaveVersion As String = String.Empty
        ' The version output is discarded, and only the JSON is returned. There is no Try, so
        ' errors reach the remote caller.
        JsonClaveVersion = Utiles.CalculaClaveVersion(RutaDepositoZip, ClaveVersion)
    End Sub
    ''' <summary>
    ''' Extrae la version del formulario del deposito
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del Zip del depósito</param>    
    ''' <returns>version del formulario</returns>
    ''' <remarks>Hay ocasiones  que la version del formulario y la clave version son distitntas</remarks>
    Public Function ExtraeVersionFormulario(ByVal RutaDepositoZip As String) As String
        Dim ClaveVersion As String = String.Empty
        ' This returns the version output and discards the JSON. As the remarks note, the two can
        ' differ.
        Utiles.CalculaClaveVersion(RutaDepositoZip, ClaveVersion)
        Return ClaveVersion
    End Function

    ''' <summary>
    ''' Rasteriza el cuestionario
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="RutaImagenes"></param>
    ''' <param name="resolucionDPI">Resolución del TIFF</param>
    ''' <param name="TipoDithering"></param>
    ''' <param name="RasterizaDocs"></param>
    ''' <param name="htImagenes">Imagenes resultantes en RutaImagenes. Se inicializa a cadena vacia</param>
    ''' <param name="htClaveValor">Objeto Diccionario clave/valor. Se inicializa a cadena vacia</param>
    ''' <param name="posicionClavesPorSubTipo">Objeto Diccionario de diccionarios clave/segunda página. Primer diccionario Subtipo. Segundo diccionario Clave. Segundo valor valo 1</param>
    ''' <param name="ErroresDocs"></param>
    ''' <param name="DescripcionError"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RasterizarDepositoMemoria(ByVal RutaDepositoZip As String,
                                              ByVal RutaImagenes As String,
                                              ByVal resolucionDPI As Integer,
                                              ByVal TipoDithering As String,
                                              ByVal RasterizaDocs As Boolean,
                                              ByRef htImagenes As List(Of String),
                                              ByRef htClaveValor As Dictionary(Of String, String),
                                              ByRef posicionClavesPorSubTipo As Dictionary(Of String, Dictionary(Of String, Integer)),
                                              ByRef Unidades As String,
                                              ByRef ErroresDocs As String,
                                              ByRef DescripcionError As String) As InfoCuest Implements iAgente.RasterizarDepositoMemoria

        Dim idInstCuest As InfoCuest = Nothing
        Dim huellaDigital As String = ""
        Dim ColorEncontrado As Integer

        Try
            'Rasteriza el cuestionario
            idInstCuest = RasterizaCuestionario(RutaDepositoZip, RutaImagenes, resolucionDPI, False, False, Nothing, posicionClavesPorSubTipo, Unidades, "", huellaDigital)
            'Carga en el Diccionario htClaveValor los valores de las claves
            htClaveValor = GeneraHtClaveValor(idInstCuest)
            'obtenemos las unidades
            Unidades = DameUnidades(idInstCuest)

            If Not RasterizaDocs Then
                Return idInstCuest
            End If

            'Rasteriza los documentos en ...\docs
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, Nothing, RutaImagenes, resolucionDPI, huellaDigital, TipoDithering, True, False, Nothing, ColorEncontrado, ErroresDocs, "")

            'Carga en htImagenes la información de RutaImagenes, uno en formato string tipo 9XH01.tif
            Dim archivos As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(RutaImagenes)
            For Each file As String In archivos
                htImagenes.Add(file)
            Next

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
        ' After an exception the caller still gets whatever idInstCuest holds. That is Nothing if
        ' the questionnaire step itself failed.
        Return idInstCuest
    End Function

    ''' <summary>
    ''' Devuelve las unidades del formulario CC.JV.900
    ''' </summary>
    ''' <param name="idInstCuest"></param>
    ''' <returns></returns>
    Private Function DameUnidades(ByVal idInstCuest As InfoCuest) As String
        Dim fv As FormulValor

        'Obtenemos la instancia del cuestionario
        fv = mFormulsGlob.DameFormulValor(idInstCuest)

        ' The first of C9001, C9002 and C9003 set to "1" wins. Only when none is set does the
        ' UnidadesPorDefecto setting apply.
        If fv.GetCamp("C9001").ValStr = "1" Then
            Return "EUROS"
        ElseIf fv.GetCamp("C9002").ValStr = "1" Then
            Return "MILES"
        ElseIf fv.GetCamp("C9003").ValStr = "1" Then
            Return "MILLONES"
        Else
            Dim defectoCampUnidades As String = ConfigurationManager.AppSettings("UnidadesPorDefecto")
            If defectoCampUnidades IsNot Nothing Then
                defectoCampUnidades = defectoCampUnidades.ToUpper()
            End If

            ' The setting is accepted in any letter case, but only as EUROS, MILES or MILLONES. A
            ' missing or other value throws.
            If defectoCampUnidades IsNot Nothing AndAlso
                    (defectoCampUnidades = "EUROS" OrElse defectoCampUnidades = "MILES" OrElse defectoCampUnidades = "MILLONES") Then
                Return defectoCampUnidades
            Else
                Throw New Exception("Error al obtener las unidades del cuestionario")
            End If
        End If
    End Function

    ''' <summary>
    ''' Carga en el Diccionario htClaveValor los valores de las claves de la entrada de carga de datos.
    ''' Añade los valores por defecto que se encuentran en CDROM_INST_CLAVES (Deposito)
    ''' </summary>
    Private Function GeneraHtClaveValor(ByVal idInstCuest As InfoCuest) As Dictionary(Of String, String)
        Dim htClaveValor As New Dictionary(Of String, String)
        Dim ds As DSTInstCuestD2 = mFormulsGlob.DameDsCuestionariosModificables(idInstCuest.COD_ID_EMPRESA)

        For Each cInstClave As DSTInstCuestD2.CDROM_INST_CLAVESRow In ds.CDROM_INST_CLAVES
            ' Add throws if the dataset holds the same COD_CLAVE twice.
            htClaveValor.Add(cInstClave.COD_CLAVE, cInstClave.VALOR)
        Next
        Return htClaveValor
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="RutaDestinoImagenes"></param>
    ''' <param name="resolucionDPI">Resolución del TIFF</param>
    ''' <param name="Registres"></param>
    ''' <param name="imagenes"></param>
    ''' <param name="posicionClavesPorSubTipo"></param>
    ''' <param name="SubtipoNoPermitido">Subtipo de cuestionarios a omitir. Suele usarse para omitir CONSOLIDADOS</param>
    ''' <param name="Subtipo">Subtipo de cuestionario que va a rasterizar. Entra vacío y sale con el subtipo</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RasterizaCuestionario(ByVal RutaDepositoZip As String,
                                           ByVal RutaDestinoImagenes As String,
                                           ByVal resolucionDPI As Integer,
                                           ByVal Registres As Boolean,
                                           ByVal ZipSinSR As Boolean,
                                           ByRef imagenes As List(Of String),
                                           ByRef posicionClavesPorSubTipo As Dictionary(Of String, Dictionary(Of String, Integer)),
                                           ByRef Unidades As String,
                                           ByVal SubtipoNoPermitido As String,
                                           ByRef Subtipo As String) As InfoCuest


        Dim TieneXBRL As Boolean
        Dim idInstCuest As InfoCuest
        Dim formulario As Formul
        Dim RasterizaPaginasAutocartera As Boolean
        Dim RasterizaPaginasTR As Boolean

        'Obtenemos el valor de si el subtipo indicado en TieneXBRL
        TieneXBRL = SubtipoCuest.TieneXBRL(SubtipoCuest.Parse(Utiles.DameInfoClaves(RutaDepositoZip, False).TipoCuestionario))

        'Asegurar la terminación en "\" del directorio destino.
        If RutaDestinoImagenes <> String.Empty AndAlso Not RutaDestinoImagenes.EndsWith("\") Then
            RutaDestinoImagenes &= "\"
        End If

        'Cargamos la info del cuestionario en el formulGlob
        mFormulsGlob.Inicializa()
        idInstCuest = Utiles.CargaCuestionario(RutaDepositoZip, TieneXBRL, mFormulsGlob)

        ' The subtype comes from the first questionnaire row. The disallowed-subtype check runs
        ' before any page is rendered or file written. An empty SubtipoNoPermitido turns the check
        ' off, and every caller here passes "".
        Subtipo = mFormulsGlob.DameDsCuestionariosModificables("0").CDROM_INST_CUESTIONARIOS.Item(0).COD_SUBTIPO_CUESTIONARIO
        If SubtipoNoPermitido <> "" AndAlso Subtipo = SubtipoNoPermitido Then
            Throw New Exception("No se puede tratar el subtipo de cuestionario: " & SubtipoNoPermitido)
        End If

        'Obtenemos la instancia del cuestionario    
        formulario = singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, False)

        'Compromisos con Autocartera. Si no está el documento Acciones, se elimina la página 27 
        If TieneDocumento(RutaDepositoZip, "ACCIONES") Then
            RasterizaPaginasAutocartera = False
            'Se añade la clave C8000000 con el valor 1 para hacer que PG33 sea visible en WEB
            ModificaClave(idInstCuest, "C8000000", "1")
        Else
            RasterizaPaginasAutocartera = True
            'Se añade la clave C8000000 con el valor 0 para hacer que PG33 no sea visible en WEB
            ModificaClave(idInstCuest, "C8000000", "0")
        End If

        'Obtenemos el FormulValor de la info cuestionario. Esto es necesario para saber si tiene HD para rasterizar PG61 en esos casos
        Dim fv As FormulValor
        fv = mFormulsGlob.DameFormulValor(idInstCuest)

        'Si el depósito no hay documento .dc.pdf de TITULARREAL.
        'Ocurre cuando en el INFO faltan: COD_FICHERO='IDI' and COD_SUBFICHERO='02' and COD_TIPO_CALIFICACION='TV' and VERS_CALIFICACION_MAYOR = 4
        'o de 'IDI' and COD_SUBFICHERO='03' and COD_TIPO_CALIFICACION='TV' and VERS_CALIFICACION_MAYOR = 4 (es un IDI/03/TV/4)
        '... entonces hay que rasterizar PG61 igualmente para el C5030C se verá si está firmado para que pase Compromisos CCAA 
        RasterizaPaginasTR = False
        ' PG61 is written when a TITULARREAL entry exists. Otherwise it is written for a 2017
        ' filing whose subtype is neither CONSOLIDADO nor C, or for 2018 onward with the same
        ' subtype rule when DameValorTR returns "1".
        If TieneDocumento(RutaDepositoZip, "TITULARREAL") Then
            RasterizaPaginasTR = True
        End If
        'Existen entidades que no tienen TR informada y su cuestionario no es consolidado
        If Not RasterizaPaginasTR AndAlso idInstCuest.COD_EJERCICIO_DEPOSITO = 2017 _
            AndAlso idInstCuest.COD_SUBTIPO_CUESTIONARIO.ToUpper <> "CONSOLIDADO" _
            AndAlso idInstCuest.COD_SUBTIPO_CUESTIONARIO.ToUpper <> "C" _
            AndAlso Not RutaDestinoImagenes Is Nothing Then
            RasterizaPaginasTR = True
        End If

        If Not RasterizaPaginasTR AndAlso idInstCuest.COD_EJERCICIO_DEPOSITO >= 2018 _
            AndAlso idInstCuest.COD_SUBTIPO_CUESTIONARIO.ToUpper <> "CONSOLIDADO" _
            AndAlso idInstCuest.COD_SUBTIPO_CUESTIONARIO.ToUpper <> "C" _
            AndAlso Not RutaDestinoImagenes Is Nothing _
            AndAlso ClaveLetras.DameValorTR(fv, False, True) = "1" Then
            RasterizaPaginasTR = True
        End If

        If Registres Then
            'Genera el zip para la HD
            Utiles.GeneraZIP_Flei(RutaDepositoZip, RutaDestinoImagenes, ZipSinSR)

            'Si existe el fichero de versión lo lo incluimos en el zip
            'Gestión claves meses reales en SR - información a registres
            If idInstCuest.COD_EJERCICIO_DEPOSITO >= 2019 Then
                ' The version file is produced only for filings from 2019 onward. It is named
                ' after the zip file without its extension.
                Utiles.GeneraFicheroVersion(IO.Path.GetFileNameWithoutExtension(RutaDepositoZip), RutaDestinoImagenes, fv)
            End If
        Else
            ' Without Registres, PG61 is never written, whatever the rules above decided.
            RasterizaPaginasTR = False
        End If
        'Gestión claves meses reales en SR
        RellenaNuevasClavesSR(idInstCuest)

        'Para SPP, si la clave C8080831 está a 1 (activado SPP), se rasteriza la página de Separación de Responsabilidades
        Dim fvC8080831 As IValorCampExpr
        Dim RasterizaPaginasSR As Boolean = False
        ' A missing C8080831 field or any value other than "1" leaves PG65 out.
        fvC8080831 = fv.GetCamp("C8080831")
        If fvC8080831 IsNot Nothing AndAlso fvC8080831.ValStr = "1" Then
            RasterizaPaginasSR = True
        End If

        RasterizaFormulario(formulario, RutaDestinoImagenes, resolucionDPI,
                            imagenes, RasterizaPaginasAutocartera, RasterizaPaginasTR, RasterizaPaginasSR)

        'Rasterizamos las páginas de memoria normalizada solo en estos casos:
        Select Case idInstCuest.COD_SUBTIPO_CUESTIONARIO
            ' Standard-notes pages are added only for the SINGULAR and ABREVIADO subtypes, and
            ' only when MEMORIA_NORMALIZADA is set.
            Case SubtipoCuest.NombreCorto(SubtipoCuest.Subtipos.SINGULAR),
                    SubtipoCuest.NombreCorto(SubtipoCuest.Subtipos.ABREVIADO)
                If idInstCuest.MEMORIA_NORMALIZADA Then
                    Dim memoriaNorm As New MemoriaNormal(RutaDepositoZip, mFormulsGlob, idInstCuest)
                    memoriaNorm.Rasteriza(RutaDestinoImagenes, resolucionDPI, imagenes)
                End If
        End Select

        'Carga del Diccionario posicionClavesPorSubTipo: clave/pagina (inicio a 1)
        'solo la primera vez que tratamos un Subtipo en la tanda de Zips que está rasterizando.
        If posicionClavesPorSubTipo IsNot Nothing AndAlso
            Not posicionClavesPorSubTipo.ContainsKey(idInstCuest.COD_SUBTIPO_CUESTIONARIO) Then
            Dim enumVisual As IEnumerator = formulario.GetVisualEnumerator
            Dim vis As Visual
            Dim parVisual As KeyValuePair(Of Integer, Visual)
            Dim dicClavePag As New Dictionary(Of String, Integer)
            While enumVisual.MoveNext
                parVisual = CType(enumVisual.Current, KeyValuePair(Of Integer, Visual))
                vis = parVisual.Value
                ' A field shown on several pages keeps its lowest page number. For example, pages
                ' 7 then 3 give 3.
                If dicClavePag.ContainsKey(vis.NomCamp) Then
                    If vis.NumPag < dicClavePag(vis.NomCamp) Then
                        dicClavePag(vis.NomCamp) = vis.NumPag
                    End If
                Else
                    dicClavePag.Add(vis.NomCamp, vis.NumPag)
                End If
            End While
            posicionClavesPorSubTipo.Add(idInstCuest.COD_SUBTIPO_CUESTIONARIO, dicClavePag)
        End If

        Return idInstCuest
    End Function

    ''' <summary>
    ''' - Rasteriza las paginas indicadas por Páginas del cuestionario en ZIP
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del cuestionario en ZIP</param>
    ''' <param name="resolucionDPI">Resolución del TIFF</param>
    ''' <param name="Paginas">Lista de páginas</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RasterizaPaginasCuestionario(ByVal RutaDepositoZip As String,
                                           ByVal resolucionDPI As Integer,
                                           ByVal Paginas As List(Of String)) As Dictionary(Of String, Byte())

        Dim idInstCuest As InfoCuest
        Dim formulario As Formul
        Dim TieneXBRL As Boolean

        'Obtenemos el valor de si el subtipo indicado en TieneXBRL
        TieneXBRL = SubtipoCuest.TieneXBRL(SubtipoCuest.Parse(Utiles.DameInfoClaves(RutaDepositoZip, False).TipoCuestionario))

        'Cargamos la info del cuestionario en el formulGlob
        mFormulsGlob.Inicializa()
        idInstCuest = Utiles.CargaCuestionario(RutaDepositoZip, TieneXBRL, mFormulsGlob)

        'Obtenemos la instancia del cuestionario
        formulario = singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, False)

        If TieneDocumento(RutaDepositoZip, "ACCIONES") Then
            'Si existe el documento Acciones, se añade la clave C8000000 con el valor 1 para hacer que PG33 con Cartera sea visible en WEB
            ModificaClave(idInstCuest, "C8000000", "1")
        Else
            'Si no existe el documento Acciones, se añade la clave C8000000 con el valor 0 para hacer que PG33 sin Cartera sea visible en WEB
            ModificaClave(idInstCuest, "C8000000", "0")
        End If

        'Se calcula si hay que rasterizar PG65
        'Gestión claves meses reales en SR
        RellenaNuevasClavesSR(idInstCuest)

        Return RasterizaPaginasFormulario(formulario, resolucionDPI, Paginas)

    End Function
    Private Function RasterizaPaginasCuestionario(ByVal FicheroZip As Stream,
                                       ByVal resolucionDPI As Integer,
                                       ByVal Paginas As List(Of String)) As Dictionary(Of String, Byte())

        Dim idInstCuest As InfoCuest
        Dim formulario As Formul
        Dim TieneXBRL As Boolean

        'Obtenemos el valor de si el subtipo indicado en TieneXBRL
        TieneXBRL = SubtipoCuest.TieneXBRL(SubtipoCuest.Parse(Utiles.DameInfoClaves(FicheroZip, False).TipoCuestionario))

        'Cargamos la info del cuestionario en el formulGlob
        mFormulsGlob.Inicializa()
        idInstCuest = Utiles.CargaCuestionario(FicheroZip, TieneXBRL, mFormulsGlob)

        'Obtenemos la instancia del cuestionario
        formulario = singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, False)

        If TieneDocumento(FicheroZip, "ACCIONES") Then
            'Si existe el documento Acciones, se añade la clave C8000000 con el valor 1 para hacer que PG33 con Cartera sea visible en WEB
            ModificaClave(idInstCuest, "C8000000", "1")
        Else
            'Si no existe el documento Acciones, se añade la clave C8000000 con el valor 0 para hacer que PG33 sin Cartera sea visible en WEB
            ModificaClave(idInstCuest, "C8000000", "0")
        End If

        'Se calcula si hay que rasterizar PG65
        'Gestión claves meses reales en SR
        RellenaNuevasClavesSR(idInstCuest)

        Return RasterizaPaginasFormulario(formulario, resolucionDPI, Paginas)

    End Function

    ''' <summary>
    ''' Modifica el valor 'valor' de la variable InfoCuest Formularios por Instancia en el Formul 'clave' 
    ''' </summary>
    ''' <param name="IdInstCuest">InfoCuest, variable donde se identifica la entrada en el Formularios por Instancia</param>
    ''' <param name="clave"></param>
    ''' <param name="valor"></param>
    ''' <remarks></remarks>
    Public Shared Sub ModificaClave(ByVal IdInstCuest As InfoCuest, _
                                    ByVal clave As String, ByVal valor As String)
        'Obtenemos el FormulValor de la carga de datos, que contiene los valores
        Dim fv As FormulValor = mFormulsGlob.DameFormulValor(IdInstCuest)
        'Cogemos el ItfCamExprValor
        Dim ItfCamExprValor As IValorCampExpr = fv.GetCamp(clave)
        'Se comprueba que tiene valor, ya que en los cuestionarios que se queden con el formulario original no vamos a ponerlos
        If Not ItfCamExprValor Is Nothing Then
            ' For decimal fields, an empty value is stored as 0 and anything else is assigned to
            ' Valor through VB's implicit conversion. A field the form does not have is ignored
            ' without error.
            If ItfCamExprValor.VCTipus = EVCTipus.VCTdec Then
                If valor <> String.Empty Then
                    ItfCamExprValor.Valor = valor
                Else
                    ItfCamExprValor.Valor = 0
                End If
            Else
                'Establecemos el valor
                ItfCamExprValor.ValStr = valor
            End If
        End If
    End Sub

    Public Shared Function TieneDocumento(ByVal RutaDepositoZip As String, ByVal NombreDocumento As String) As Boolean
        ' The zip is opened read-only and closed again when the check returns.
        Using FicheroZip As FileStream = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
            Return TieneDocumento(FicheroZip, NombreDocumento)
        End Using
    End Function

    Public Shared Function TieneDocumento(ByVal strmZIPOrigen As Stream, ByVal NombreDocumento As String) As Boolean
        Dim ficheros As List(Of String)
        If strmZIPOrigen.CanSeek Then strmZIPOrigen.Seek(0, SeekOrigin.Begin)
        ficheros = MemoryZip.DesComprime(strmZIPOrigen).Keys.ToList
        For Each n As String In ficheros
            ' Only the entry names are upper-cased, so NombreDocumento must be given in upper
            ' case. The match is on the prefix, so "ACCIONES" also matches "acciones.pdf".
            If n.ToUpper.StartsWith(NombreDocumento) Then
                Return True
            End If
        Next
        Return False
    End Function


    Private Function ExisteClaveEnXML(ByVal codClave As String, ByVal formulsGlob As FormulsGlob, ByVal IdInstCuest As InfoCuest) As Boolean
        Dim ds As DSTInstCuestD2 = formulsGlob.DameDsCuestionariosModificables(IdInstCuest.COD_ID_EMPRESA)
        Dim row As DSTInstCuestD2.CDROM_INST_CLAVESRow
        ' Only one leading "C" is removed before the lookup, e.g. C8080832 is searched as 8080832.
        If codClave.StartsWith("C") Then
            codClave = codClave.Substring(1)
        End If
        'La búsqueda filtra también por COD_SUBTIPO_CUESTIONARIO
        row = ds.CDROM_INST_CLAVES.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_CLAVE(IdInstCuest.COD_ID_EMPRESA, _
                                                                                                                              IdInstCuest.COD_TIPO_CUESTIONARIO, _
                                                                                                                              IdInstCuest.COD_SUBTIPO_CUESTIONARIO, _
                                                                                                                              IdInstCuest.COD_PLAN_CONTABLE, _
                                                                                                                              IdInstCuest.COD_EJERCICIO_DEPOSITO, _
                                                                                                                              IdInstCuest.COD_TRIMESTRE, _
                                                                                                                              codClave)
        If row Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub RasterizaFormulario(ByVal formulario As Formul,
                                    ByVal RutaDestinoImagenes As String,
                                    ByVal resolucionDPI As Integer,
                                    ByRef imagenes As List(Of String),
                                    ByVal RasterizaPaginasAutocartera As Boolean,
                                    ByVal RasterizaPaginasTR As Boolean,
                                    ByVal RasterizaPaginasSR As Boolean)
        Dim ntp As New NetTramitPrint.NetTramitPrint
        ntp.Open(formulario)
        Dim ListaImagenesMemoria As List(Of Galvelor.alviLia.Visor.Negocio.stImagenMemoria)
        Try
            ntp.EspacioSeparacionTexto = NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.ESTDos
            ListaImagenesMemoria = ntp.ExportarCuestionarioMemTiffAmpliado(False, resolucionDPI)
        Finally
            ' The renderer is closed before any file is written. The images are already held in
            ' memory in ListaImagenesMemoria.
            ntp.Close()
        End Try
        Dim NetTramitBoolConfig As Object = ConfigurationManager.GetSection("NetTramitBool")
        Dim RasterizaFicheroImgMem As Boolean
        Dim NombreFichero As String

        For Each stIm As Galvelor.alviLia.Visor.Negocio.stImagenMemoria In ListaImagenesMemoria
            ' Images with an empty name are skipped and never written.
            If stIm.nombre <> "" Then
                'Rasteriza la PG61 (TR) se hayan aportado los documentos o no.
                'Se rasterizarán las páginas 27, 61 y 65 según los indicadores recibidos
                'Rasterizamos la PG27
                If RasterizaPaginasAutocartera Then
                    RasterizaFicheroImgMem = True
                Else
                    If stIm.nombre.ToUpper = "PG27" Then
                        RasterizaFicheroImgMem = False
                    Else
                        ' Cualquier otro fichero se guarda en disco duro.
                        RasterizaFicheroImgMem = True
                    End If
                End If
                'Rasterizamos la PG61 - Transparencia
                If stIm.nombre.ToUpper = "PG61" Then
                    RasterizaFicheroImgMem = RasterizaPaginasTR
                End If
                'Rasterizamos la PG65 - Separación de Responsabilidades
                If stIm.nombre.ToUpper = "PG65" Then
                    RasterizaFicheroImgMem = RasterizaPaginasSR
                End If

                If RasterizaFicheroImgMem Then
                    ' The name is the page name plus the index padded to four digits, e.g. PG61
                    ' with index 2 gives PG610002.tif. FileMode.Create overwrites an existing file
                    ' of that name.
                    NombreFichero = stIm.nombre & stIm.indice.ToString.PadLeft(4, CChar("0")) & ".tif"

                    NombreFichero = RutaDestinoImagenes & NombreFichero

                    Dim fichero As New FileStream(NombreFichero, FileMode.Create, FileAccess.Write)
                    fichero.Write(stIm.contenido, 0, stIm.contenido.Length)
                    fichero.Close()
                    If Not imagenes Is Nothing Then
                        imagenes.Add(NombreFichero)
                    End If
                End If
            End If
        Next
    End Sub

    Private Function RasterizaPaginasFormulario(ByVal formulario As Formul,
                                                           ByVal resolucionDPI As Integer,
                                                           ByVal Paginas As List(Of String)) As Dictionary(Of String, Byte())
        Dim ntp As New NetTramitPrint.NetTramitPrint
        ntp.Open(formulario)
        Dim ListaImagenesMemoria As List(Of Galvelor.alviLia.Visor.Negocio.stImagenMemoria)
        Try
            ntp.EspacioSeparacionTexto = NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.ESTDos
            ListaImagenesMemoria = ntp.ExportarCuestionarioMemTiffAmpliado(False, resolucionDPI)
        Finally
            ntp.Close()
        End Try

        Dim NombreFichero As String
        Dim ImagenesRasterizadas As New Dictionary(Of String, Byte())


        For Each stIm As Galvelor.alviLia.Visor.Negocio.stImagenMemoria In ListaImagenesMemoria
            ' The page name is upper-cased before the lookup, so Paginas must hold upper-case
            ' names such as "PG61". An empty list returns an empty dictionary. Two images with the
            ' same name and index would make Add throw.
            If stIm.nombre <> "" AndAlso Paginas.Contains(stIm.nombre.ToUpper) Then
                NombreFichero = stIm.nombre & stIm.indice.ToString.PadLeft(4, CChar("0")) & ".tif"
                ImagenesRasterizadas.Add(NombreFichero, stIm.contenido)
            End If
        Next
        Return ImagenesRasterizadas
    End Function

    ''' <summary>
    ''' Instancia BradeTo.RD2.RasterizaDocs.exe para rasterizar los documentos. 
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="resolucionDPI">Resolución del TIFF</param>
    ''' <param name="subTipo">Cadena de caracteres con el subtipo del cuestionario según SubtipoCuest.Subtipos</param>
    ''' <param name="reconoceHuellaDigital">Indica si debe extraer la huella digital</param>
    ''' <param name="huellaDigital">Devuelve la huella digital extraida si no hay error</param>
    ''' <param name="ColorEncontrado">Devuelve: 1 NEGRO B/W, 2 COLOR, 3 NEGRO GRIS,4 INVERSO B/W, 5 INVERSO COLOR, 6  INVERSO GRIS</param>
    ''' <param name="ErroresDocs">Devuelve los mensajes de error. Indica: Que documentos no existen en AprobacionCuentas para el cuestionario entrante.</param>
    ''' <param name="rutaFicheroPdfESEF">Ruta del fichero PDF ESEF tratado</param>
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
                                                   ByRef ErroresDocs As String,
                                                   ByVal rutaFicheroPdfESEF As String)
        Dim rasterizaDocsEnMemoria = False
        Dim p As New Process
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.StartInfo.FileName = Path.Combine(Ficheros.DameRutaEnsamblado(), "BradeTo.RD2.RasterizaDocs.exe")

        ' The arguments are one pipe-separated string in a fixed order that the executable splits.
        ' A "|" inside any path would shift every later field. Booleans are written as
        ' "True"/"False", and a Nothing path becomes an empty field.
        p.StartInfo.Arguments = RutaDepositoZip & "|" & RutaAprobacionCuentas & "|" & RutaDestinoImagenes & "|" &
            resolucionDPI & "|" & subTipo & "|" & reconoceHuellaDigital & "|" & TipoDithering & "|" & OCR_Color & "|" & rasterizaDocsEnMemoria & "|" &
                        rutaFicheroPdfESEF
        p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        p.StartInfo.CreateNoWindow = True
        ' readOutput is Shared and is replaced on every call. The Shared handler appends to
        ' whichever buffer the most recent call created, so each reply belongs to the call that
        ' was last started.
        readOutput = New System.Text.StringBuilder
        AddHandler p.OutputDataReceived, AddressOf ReadOutputHandler
        p.Start()
        p.BeginOutputReadLine()
        'Así permitimos que haya un tiempo límite de 1 hora
        If p.WaitForExit(3600000) Then
            p.WaitForExit()
        Else
            ' Kill does not wait for the process to end. Whatever output arrived before the kill
            ' is still parsed below, so a killed run shows up as an empty-output error or as a
            ' truncated reply.
            p.Kill()
        End If

        Dim Output As String = readOutput.ToString
        p.Close()

        If Output = vbNullString Then
            Throw New Exception("ERROR en RasterizaDocs")
        End If

        ' The reply is "1|fingerprint|colour|error1|error2…". Any other first character makes the
        ' whole output the exception message. If a "1" reply has fewer than three fields, it
        ' throws an index exception.
        If Output.Chars(0) = "1" Then
            Dim resultado() As String
            resultado = Output.Split("|"c)
            huellaDigital = resultado(1)
            If huellaDigital IsNot Nothing Then
                ' A 45-character value loses its first character and keeps the next 44. A
                ' 27-character value keeps 26 the same way. Any other length passes through
                ' unchanged.
                If huellaDigital.Length = 45 Then
                    huellaDigital = huellaDigital.Substring(1, 44) 'HD/Flei normal de un codigo SHA256 de XXXXXHASHBASE64XXXXX&
                End If
                If huellaDigital.Length = 27 Then
                    huellaDigital = huellaDigital.Substring(1, 26) 'MD5 de RECIBOS DE REGISTRES. pasa a formato con y741_
                End If
            End If
            ErroresDocs = ""
            'Añadimos el color encontrado a través del OCR color
            ColorEncontrado = resultado(2)
            ' Fields from index 3 onward are joined again with "|". For example, "1|H|2|a|b" gives
            ' ErroresDocs = "a|b", and "1|H|2" gives an empty string.
            For indice As Integer = 3 To resultado.Length - 1
                If ErroresDocs.Length > 0 Then
                    ErroresDocs &= "|" & resultado(indice)
                Else
                    ErroresDocs &= resultado(indice)
                End If
            Next
            Return
        Else
            Throw New Exception(Output)
        End If
    End Sub
    Private Shared Sub ReadOutputHandler(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)
        If Not String.IsNullOrEmpty(outLine.Data) Then
            ' Lines are appended with no separator and blank lines are dropped. The parsed reply
            ' is therefore all non-empty output lines run together.
            readOutput.Append(outLine.Data)
        End If
    End Sub

    Public Sub RellenaNuevasClavesSR(ByVal idInstCuest As InfoCuest)
        Dim fv As FormulValor = mFormulsGlob.DameFormulValor(idInstCuest)
        Dim ClaveVersion As String = String.Empty
        ' The clave version is computed on every call, even when the year check below skips the
        ' rest.
        Dim jsonClaveVersion As String = Utiles.CalculaClaveVersion(fv, ClaveVersion)

        'Gestión claves meses reales en SR: maneja la generación de claves C8080832
        If Constantes.EjercicioAplicacion = 2019 Then
            If idInstCuest.COD_SUBTIPO_CUESTIONARIO <> SubtipoCuest.NombreCorto(SubtipoCuest.Subtipos.SEPARACION_RESPONSABILIDADES) Then
                If Not ExisteClaveEnXML("C8080832", mFormulsGlob, idInstCuest) Then
                    If String.IsNullOrWhiteSpace(jsonClaveVersion) OrElse ClaveVersion = "1.0" Then
                        Dim ItfCamExprValor As IValorCampExpr = fv.GetCamp("C8080831")
                        If Not ItfCamExprValor Is Nothing Then
                            ' C8080831 = "1" maps to C8080832 = "1", and "0" maps to "2". Any
                            ' other value leaves C8080832 untouched.
                            If ItfCamExprValor.ValStr = "1" Then
                                ModificaClave(idInstCuest, "C8080832", "1")
                            ElseIf ItfCamExprValor.ValStr = "0" Then
                                ModificaClave(idInstCuest, "C8080832", "2")
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Aportación de nuevo valor para el HASH del depósito
    ''' Calcula el valor hash del primer fichero del zip cuyo nombre empieza por ESEF
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del Zip del depósito</param>
    ''' <param name="HashESEF">Hash calculado</param>
    ''' <param name="DescripcionError">Descripción en caso de error</param>
    Public Sub CalculaSha256ESEF(ByVal RutaDepositoZip As String, ByRef HashESEF As String, ByRef DescripcionError As String) Implements iAgente.CalculaSha256ESEF
        Try
            Dim FicheroZip As Stream
            Dim docs As Dictionary(Of String, Byte())

            'Cargamos el ZIP
            FicheroZip = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
            Try
                'Descomprimimos el zip en memoria
                docs = Comprimir.DescomprimirEnMemoria(FicheroZip)
            Finally
                FicheroZip.Close()
                FicheroZip.Dispose()
            End Try

            HashESEF = String.Empty
            For Each zipEntry As String In docs.Keys
                ' The prefix match ignores case. Only the first matching entry is hashed, and any
                ' later ESEF entries are ignored.
                If zipEntry.ToUpper.StartsWith("ESEF") Then
                    HashESEF = CalculoSHA256.ObtnerSHA256Base64_Byte(docs(zipEntry))
                    Exit For
                End If
            Next

            ' If no entry matches, HashESEF is empty and DescripcionError explains why. If an
            ' exception is thrown, HashESEF keeps the caller's value.
            If HashESEF = String.Empty Then
                DescripcionError = $"El zip del depósito no contiene ningún fichero con nombre {"ESEF"}.zip"
            End If

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Devuelve las páginas del depósito
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del Zip del depósito</param>
    ''' <param name="Paginas"></param>
    ''' <param name="DescripcionError">Descripción en caso de error</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RasterizarPaginasDeposito(ByVal RutaDepositoZip As String,
                                              ByVal Paginas As List(Of String),
                                              ByRef DescripcionError As String) As Dictionary(Of String, Byte()) Implements iAgente.RasterizarPaginasDeposito
        Try
            Using FicheroZip As FileStream = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
                ' The stream is disposed after the inner call returns. The inner overload catches
                ' its own errors, so this Catch only sees failures opening the file.
                Return RasterizarPaginasDeposito(FicheroZip, Paginas, DescripcionError)
            End Using
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
            Return Nothing
        End Try
    End Function

    Public Function RasterizarPaginasDeposito(ByVal FicheroZip As Stream,
                                              ByVal Paginas As List(Of String),
                                              ByRef DescripcionError As String) As Dictionary(Of String, Byte())
        Try
            ' Resolution here is always 300 DPI.
            Return RasterizaPaginasCuestionario(FicheroZip, 300, Paginas)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
            Return Nothing
        End Try
    End Function

    Public Sub RasterizarDepositoESEF(ByVal RutaDepositoZip As String,
                                      ByVal RutaFicheroPDF As String,
                                      ByVal RutaAprobacionCuentas As String,
                                      ByVal RutaDestinoImagenes As String,
                                      ByRef ErroresDocs As String,
                                      ByRef DescripcionError As String) Implements iAgente.RasterizarDepositoESEF
        Dim totalDocumentosRasterizar As Integer

        Try
            'Primero se rasteriza el cuestionario
            Dim Subtipo As String = ""
            ' Unlike the other rasterising entry points, this path produces no GrafoTR.pdf. The
            ' PDF path is passed as the last argument to the executable.
            RasterizaCuestionario(RutaDepositoZip, RutaDestinoImagenes, 300, True, False, Nothing, Nothing, Nothing, "", Subtipo)
            'Despues se rasterizan los documentos
            RasterizaDocumentosInstanciandoEXE(RutaDepositoZip, RutaAprobacionCuentas, RutaDestinoImagenes, 300, Subtipo, "00", False, False,
                                               Nothing, totalDocumentosRasterizar, ErroresDocs, RutaFicheroPDF)
        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
        End Try
    End Sub

    Public Function RasterizaPaginasTR(ByVal xmlDoc As XmlDocument, ByVal resolucionDPI As Integer, ByRef DescripcionError As String) As Dictionary(Of String, Byte()) Implements iAgente.RasterizaPaginasTR
        Dim ImgPaginas As Dictionary(Of String, Byte())

        Try
            Dim idInstCuest As InfoCuest
            Dim formulario As Formul

            'Cargamos la info del cuestionario en el formulGlob
            mFormulsGlob.Inicializa()
            ' The questionnaire is loaded from XML, and ACCIONES, C8000000 and the SR keys are not
            ' applied. Only PG61 is returned, or Nothing on error.
            idInstCuest = Utiles.CargaCuestionario(xmlDoc, mFormulsGlob)

            'Obtenemos la instancia del cuestionario
            formulario = singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, False)

            Dim paginas As List(Of String) = New List(Of String)
            paginas.Add("PG61")
            ImgPaginas = RasterizaPaginasFormulario(formulario, resolucionDPI, paginas)

        Catch ex As Exception
            DescripcionError = ex.Message & " # " & vbCrLf & ex.ToString
            ImgPaginas = Nothing
        End Try

        Return ImgPaginas
    End Function

    ''' <summary>
    ''' Devuelve el objeto FormulValor necesario para acceder a las clave de un Cuestionario.
    ''' El iAgente devuelve los objetos con serializar/deserializar a través de JSON.
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta ZIP de donde cargaremos los datos</param>
    ''' <param name="idInstCuest">Objeto InfoCuest que lleva los datos necesarios para devolver el formulValor correcto</param>
    ''' <returns>Objeto FormulValor con los valores del Cuestionario actual</returns>
    ''' <remarks></remarks>
    Public Function DameFormulValor(ByVal RutaDepositoZip As String,
                                    ByRef idInstCuest As InfoCuest) As FormulValor Implements iAgente.DameFormulValor

        'Obtenemos en Cache el InfoCuest para este Zip dado
        Using FicheroZip As FileStream = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
            ' The stream is closed once loading finishes. The returned FormulValor comes from the
            ' Shared form set and reflects this filing only until the next load calls Inicializa.
            idInstCuest = CargaCuestionarioEnCache(FicheroZip)
        End Using
        Return mFormulsGlob.DameFormulValor(idInstCuest)

    End Function
    Public Function DameFormulValor(ByVal FicheroZip As Stream,
                                    ByRef idInstCuest As InfoCuest) As FormulValor

        'Obtenemos en Cache el InfoCuest para este Zip dado
        idInstCuest = CargaCuestionarioEnCache(FicheroZip)
        Return mFormulsGlob.DameFormulValor(idInstCuest)

    End Function

    Private Function CargaCuestionarioEnCache(ByVal RutaDepositoZip As String) As InfoCuest
        'Obtenemos en Cache el InfoCuest para este Zip dado
        Using FicheroZip As FileStream = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
            Return CargaCuestionarioEnCache(FicheroZip)
        End Using
    End Function
    ''' <summary>
    ''' Each call resets mFormulsGlob and loads the filing again. Nothing is kept between calls
    ''' apart from the last load.
    ''' </summary>
    Private Function CargaCuestionarioEnCache(ByVal FicheroZip As Stream) As InfoCuest
        'Para devolver el formulValor, debemos cargar el cuestionario con los valores deseados
        'Obtenemos el valor de si el subtipo indicado en TieneXBRL para cargar el cuestionario
        Dim TieneXBRL As Boolean = SubtipoCuest.TieneXBRL(SubtipoCuest.Parse(Utiles.DameInfoClaves(FicheroZip, False).TipoCuestionario))

        'Cargamos la info del cuestionario en el formulGlob
        mFormulsGlob.Inicializa()
        Return Utiles.CargaCuestionario(FicheroZip, TieneXBRL, mFormulsGlob)
    End Function
    ''' <summary>
    ''' Saca la info tr y arma el xml
    ''' En el raro caso de excepción deja trazabilidad en mensajeError
    ''' </summary>
    ''' <param name="strmZIPOrigen">Stream con el Zip entrante</param>
    ''' <param name="Nif">Devuelve el NIF del depósito</param>
    ''' <param name="Ejercicio">Devuelve el Ejercicio del depósito</param>
    ''' <param name="mensajeError">Devuelve el Mensaje de Error. Vacio si no hay error.</param>
    ''' <param name="esD2">Devuelve True/false; si el xml esta marcado como D2 de forma externa</param>
    ''' <returns>Objeto XML o Nothing en caso de error</returns>
    ''' <remarks>Llamada desde Proceso.iAgente.dll</remarks>
    Public Function DameContenidoTRDeZip(ByVal strmZIPOrigen As Stream, ByRef Nif As String, ByRef Ejercicio As Integer,
                                         ByRef mensajeError As String, ByRef esD2 As Boolean) As XmlDocument
        ' esD2 is always True on return, whatever the outcome.
        esD2 = True
        Try
            'Obtenemos la info del depósito
            Dim infoCuestionarioD2 As ClavesD2Persistencia.InfoClavesD2 = Utiles.DameInfoClaves(strmZIPOrigen, True)
            'Tipo con TR
            If Not SubtipoCuest.TieneTR(SubtipoCuest.Parse(infoCuestionarioD2.TipoCuestionario)) Then
                mensajeError = $"Tipo de cuestionario {infoCuestionarioD2.TipoCuestionario} no tratable"
                Return Nothing
            End If
            'Año tratable. Valor mínimo de EjercicioMinimoTR. 
            '...OJO Hay una clave en Web.Config de BradeTo.RecepcionD2.Aplicacion que debe ser la misma
            If infoCuestionarioD2.EjercicioDepos < EjercicioMinimoTR Then
                mensajeError = $"Ejercicio {infoCuestionarioD2.EjercicioDepos} no tratable, debe ser superior o igual a {EjercicioMinimoTR}"
                Return Nothing
            End If
            'Version tratable. Es preciso rasterizar hasta GridLayout
            Dim versionDeposito As String = UtilesClaveVersion.CalculaClaveVersionMetadatos(infoCuestionarioD2)
            Dim versionDepositoMayor As Integer = 0
            If versionDeposito <> "" Then
                versionDepositoMayor = Int32.Parse(versionDeposito.Split(Convert.ToChar("."))(0))
            End If
            'Versión mayor tratable Mínimo 4. 
            '...OJO Hay una clave en Web.Config de BradeTo.RecepcionD2.Aplicacion que debe ser la misma
            If versionDepositoMayor < versionMinimaTR Then
                mensajeError = $"Versión de Metadatos {versionDepositoMayor} no tratable, debe ser superior o igual a {versionMinimaTR}"
                Return Nothing
            End If

            ' Nif and Ejercicio are assigned only when all checks pass. Otherwise they keep the
            ' caller's values.
            Nif = infoCuestionarioD2.CIF
            Ejercicio = infoCuestionarioD2.EjercicioDepos
            'Obtenemos el XML del depósito
            Dim xmlDoc As XmlDocument = New XmlDocument

            xmlDoc = ClavesD2Persistencia.GenerarXML(infoCuestionarioD2, True, True)

            Return xmlDoc

        Catch ex As Exception
            ' Only the exception message is kept here, not the stack trace that other methods
            ' append.
            mensajeError = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Genera el PDF del grafo de la TR y lo imprime en RutaDestinoImagenes con nombre GrafoTR.pdf
    ''' </summary>
    ''' <param name="rutaFicheroZIP"></param>
    ''' <param name="dirSalida"></param>
    ''' <param name="mensaje">Nullo o descripcion de error o incidencia que se ha detectado en la generacion del grafo pero que no bloquea</param>
    ''' <remarks></remarks>
    Private Sub GeneraGrafoTR(ByVal rutaFicheroZIP As String, ByVal dirSalida As String, ByVal resolucionPaginasTR As Integer, ByRef mensaje As String)
        ' mensaje is cleared first, so an empty value means the chart had nothing to report. The
        ' checks below return early and silently, so nothing is written for ineligible filings.
        mensaje = ""
        Dim info As ClavesD2Persistencia.InfoClavesD2
        Dim paginasRasterizadas As Dictionary(Of String, Byte()) = New Dictionary(Of String, Byte())
        Try
            'Obtenemos la info del depósito
            Using stream As FileStream = New FileStream(rutaFicheroZIP, FileMode.Open, FileAccess.Read)
                info = Utiles.DameInfoClaves(stream, True)
                'Tipo con TR
                If Not SubtipoCuest.TieneTR(SubtipoCuest.Parse(info.TipoCuestionario)) Then
                    Return
                End If
                'Año tratable. Valor mínimo de EjercicioMinimoTR. 
                '...OJO Hay una clave en Web.Config de BradeTo.RecepcionD2.Aplicacion que debe ser la misma
                If info.EjercicioDepos < EjercicioMinimoTR Then
                    Return
                End If
                'Version tratable. Es preciso rasterizar hasta GridLayout
                Dim versionDeposito As String = UtilesClaveVersion.CalculaClaveVersionMetadatos(info)
                Dim versionDepositoMayor As Integer = 0
                If versionDeposito <> "" Then
                    ' Only the major part counts: "4.2" gives 4. An empty version gives 0 and is
                    ' rejected. A non-numeric major part throws and becomes the exception message.
                    versionDepositoMayor = Int32.Parse(versionDeposito.Split(Convert.ToChar("."))(0))
                End If
                'Versión mayor tratable Mínimo 4. 
                '...OJO Hay una clave en Web.Config de BradeTo.RecepcionD2.Aplicacion que debe ser la misma
                If versionDepositoMayor < versionMinimaTR Then
                    Return
                End If
                'Páginas de la TR
                Dim paginasTR As List(Of String) = New List(Of String)
                paginasTR.Add("PG61")
                ' This reuses the open stream and calls Inicializa again. After the chart step,
                ' mFormulsGlob holds this reload rather than the questionnaire rendered earlier.
                paginasRasterizadas = RasterizaPaginasCuestionario(stream, resolucionPaginasTR, paginasTR)
            End Using
            Dim imagenes As List(Of Byte()) = New List(Of Byte())
            imagenes = paginasRasterizadas.Values.ToList

            Dim info_TR As InfoParticipacionesTR = New InfoParticipacionesTR
            ' A load that stops on a bad row gives its reason as the message, before any PDF is written.
            If Not info_TR.LlenarInfo(info.Claves, info.EjercicioDepos) Then
                mensaje = String.Join(" ", info_TR.Incidencias.Select(Function(i) i.Descripcion))
                Exit Sub
            End If
            info_TR.ProcesaGrafo()
            Dim byte_PDF As Byte() = InfoTR2Pdf.GeneraPDF(info_TR, imagenes)
            If Not Directory.Exists(dirSalida) Then
                Directory.CreateDirectory(dirSalida)
            End If
            ' The output folder is created if needed, and an existing GrafoTR.pdf is overwritten.
            File.WriteAllBytes(Path.Combine(dirSalida, "GrafoTR.pdf"), byte_PDF)
        Catch ex As Exception
            ' Exceptions are turned into a message and never rethrown. Callers receive it in
            ' DescripcionError without their own Catch running.
            mensaje = $"{rutaFicheroZIP}: EXCEPCIÓN. Error Generando Grafo TR {ex.Message} "
        End Try
    End Sub

End Class
