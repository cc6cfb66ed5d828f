Imports System.IO
Imports System.Xml
Imports BradeTo.D2.Depuracion.Interfaz
Imports Galvelor.AlviLia

Namespace Global.BradeTo.RD2.Recepcion

    ''' <summary>
    ''' Lo que la recepción de depósitos pide al agente de proceso D2 (BradeTo.RD2.Proceso.Agente).
    ''' </summary>
    Public Interface iAgente
        ''' <summary>
        ''' Results come back through the ByRef arguments instead of a return value: Correcta is a
        ''' String, not a Boolean, and the call also hands back the fingerprint it generated
        ''' alongside the one it was given.
        ''' </summary>
        Sub ValidarFirma(ByVal RutaDepositoZip As String, ByVal HuellaDigital As String, ByRef Correcta As String, ByRef HuellaDigitalGenerada As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Each part of the validation comes back in its own ByRef string, so a caller reads
        ''' Estructura, ClaveDeLetras, both rule sets and ValidacionXBRL separately; DepositoXML is
        ''' also an output here.
        ''' </summary>
        Sub Validacion(ByVal RutaDepositoZip As String, ByRef Estructura As String, ByRef ClaveDeLetras As String, ByRef ReglasObligatorias As String, ByRef ReglasRecomendadas As String, ByRef ValidacionXBRL As String, ByRef DepositoXML As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Same outputs as Validacion, except that the deposit XML is an input path
        ''' (RutaDepositoXML) instead of a ByRef result.
        ''' </summary>
        Sub ValidacionDepositoFichero(ByVal RutaDepositoZip As String, ByVal RutaDepositoXML As String, ByRef Estructura As String, ByRef ClaveDeLetras As String, ByRef ReglasObligatorias As String, ByRef ReglasRecomendadas As String, ByRef ValidacionXBRL As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Base form of the rasterising calls: deposit path in, image folder out, with per-document
        ''' problems in ErroresDocs kept apart from DescripcionError.
        ''' </summary>
        Sub RasterizarDeposito(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByRef ErroresDocs As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Same as RasterizarDeposito plus an explicit resolucionDPI.
        ''' </summary>
        Sub RasterizarDepositoPPP(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByVal resolucionDPI As Integer, ByRef ErroresDocs As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Same as RasterizarDeposito, but it also returns the fingerprint through HuellaDigital.
        ''' </summary>
        Sub RasterizarDepositoHuellaDigital(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByRef HuellaDigital As String, ByRef ErroresDocs As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Combines the resolution input of RasterizarDepositoPPP with the HuellaDigital output.
        ''' </summary>
        Sub RasterizarDepositoPPPHuellaDigital(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByVal resolucionDPI As Integer, ByRef HuellaDigital As String, ByRef ErroresDocs As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Adds a dithering type as a string and a ReconocerHuella flag; ColorEncontrado comes back
        ''' as an Integer next to the fingerprint.
        ''' </summary>
        Sub RasterizarDepositoDithering(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByVal resolucionDPI As Integer, ByVal TipoDithering As String, ByVal ReconocerHuella As Boolean, ByRef HuellaDigital As String, ByRef ColorEncontrado As Integer, ByRef ErroresDocs As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Has exactly the same signature as RasterizarDepositoDithering, so callers tell the two
        ''' apart only by name.
        ''' </summary>
        Sub RasterizarDepositoDitheringSinSR(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByVal resolucionDPI As Integer, ByVal TipoDithering As String, ByVal ReconocerHuella As Boolean, ByRef HuellaDigital As String, ByRef ColorEncontrado As Integer, ByRef ErroresDocs As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Unlike the other rasterising calls, it takes a separate PDF path next to the deposit
        ''' zip.
        ''' </summary>
        Sub RasterizarDepositoESEF(ByVal RutaDepositoZip As String, ByVal RutaFicheroPDF As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByRef ErroresDocs As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' Returns the InfoCuest and fills several results by reference: the image list, key–value
        ''' pairs, key positions per subtype and Unidades; RasterizaDocs is passed as a flag.
        ''' </summary>
        Function RasterizarDepositoMemoria(ByVal RutaDepositoZip As String, ByVal RutaImagenes As String, ByVal resolucionDPI As Integer, ByVal TipoDithering As String, ByVal RasterizaDocs As Boolean, ByRef htImagenes As List(Of String), ByRef htClaveValor As Dictionary(Of String, String), ByRef posicionClavesPorSubTipo As Dictionary(Of String, Dictionary(Of String, Integer)), ByRef Unidades As String, ByRef ErroresDocs As String, ByRef DescripcionError As String) As InfoCuest
        ''' <summary>
        ''' Works from a zip path and returns the requested pages as byte arrays keyed by string.
        ''' </summary>
        Function RasterizarPaginasDeposito(ByVal RutaDepositoZip As String, ByVal Paginas As List(Of String), ByRef DescripcionError As String) As Dictionary(Of String, Byte())
        ''' <summary>
        ''' Starts from an already loaded XmlDocument rather than a zip path.
        ''' </summary>
        Function RasterizaPaginasTR(ByVal xmlDoc As XmlDocument, ByVal resolucionDPI As Integer, ByRef DescripcionError As String) As Dictionary(Of String, Byte())
        ''' <summary>
        ''' The result is returned as a JSON string through the ByRef argument.
        ''' </summary>
        Sub ExtraeClaveVersion(ByVal RutaDepositoZip As String, ByRef JsonClaveVersion As String)
        ''' <summary>
        ''' The hash comes back as a string through HashESEF, with any error text in
        ''' DescripcionError.
        ''' </summary>
        Sub CalculaSha256ESEF(ByVal RutaDepositoZip As String, ByRef HashESEF As String, ByRef DescripcionError As String)
        ''' <summary>
        ''' idInstCuest is ByRef, so the call can replace the caller's InfoCuest as well as return
        ''' the FormulValor.
        ''' </summary>
        Function DameFormulValor(ByVal RutaDepositoZip As String, ByRef idInstCuest As InfoCuest) As FormulValor
    End Interface

    ''' <summary>
    ''' Pasa un depósito recibido al agente que lo trata: el de D2 (BradeTo.RD2.Proceso.Agente).
    ''' </summary>
    Public Class Lanzador

        ''' <summary>
        ''' Each call builds a new Agente and forwards every argument unchanged, so Lanzador keeps
        ''' no state between calls and the ByRef outputs are the agent's own.
        ''' </summary>
        Public Function DameContenidoTRDeZip(ByVal strmZIPOrigen As Stream, ByRef Nif As String, ByRef Ejercicio As Integer,
                                             ByRef mensajeError As String, ByRef esD2 As Boolean) As XmlDocument
            Return New BradeTo.RD2.Proceso.Agente().DameContenidoTRDeZip(strmZIPOrigen, Nif, Ejercicio, mensajeError, esD2)
        End Function

        ''' <summary>
        ''' Takes a Stream, whereas iAgente above declares this operation only with a zip path; it
        ''' also builds a fresh Agente per call.
        ''' </summary>
        Public Function RasterizarPaginasDeposito(ByVal FicheroZip As Stream, ByVal Paginas As List(Of String),
                                                  ByRef DescripcionError As String) As Dictionary(Of String, Byte())
            Return New BradeTo.RD2.Proceso.Agente().RasterizarPaginasDeposito(FicheroZip, Paginas, DescripcionError)
        End Function

    End Class

End Namespace
