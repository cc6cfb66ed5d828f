Imports System.IO
Imports System.Xml
Imports BradeTo.D2.Depuracion.Interfaz
Imports Galvelor.AlviLia

''' <summary>
''' Lo que la recepción de depósitos pide al agente de proceso IURE (Agente). No lleva el nombre del de D2
''' (BradeTo.RD2.Recepcion.iAgente): quien aloja los dos agentes referencia ambos.
''' </summary>
Public Interface iAgente
    ''' <summary>
    ''' As in the D2 interface, results come back through ByRef strings rather than return values.
    ''' </summary>
    Sub ValidarFirma(ByVal RutaDepositoZip As String, ByVal HuellaDigital As String, ByRef Correcta As String, ByRef HuellaDigitalGenerada As String, ByRef DescripcionError As String)
    Sub Validacion(ByVal RutaDepositoZip As String, ByRef Estructura As String, ByRef ClaveDeLetras As String, ByRef ReglasObligatorias As String, ByRef ReglasRecomendadas As String, ByRef ValidacionXBRL As String, ByRef DepositoXML As String, ByRef DescripcionError As String)
    ''' <summary>
    ''' The deposit XML is an input path here, so there is no DepositoXML output.
    ''' </summary>
    Sub ValidacionDepositoFichero(ByVal RutaDepositoZip As String, ByVal RutaDepositoXML As String, ByRef Estructura As String, ByRef ClaveDeLetras As String, ByRef ReglasObligatorias As String, ByRef ReglasRecomendadas As String, ByRef ValidacionXBRL As String, ByRef DescripcionError As String)
    Sub RasterizarDeposito(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByRef ErroresDocs As String, ByRef DescripcionError As String)
    Sub RasterizarDepositoPPP(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByVal resolucionDPI As Integer, ByRef ErroresDocs As String, ByRef DescripcionError As String)
    Sub RasterizarDepositoHuellaDigital(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByRef HuellaDigital As String, ByRef ErroresDocs As String, ByRef DescripcionError As String)
    Sub RasterizarDepositoPPPHuellaDigital(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByVal resolucionDPI As Integer, ByRef HuellaDigital As String, ByRef ErroresDocs As String, ByRef DescripcionError As String)
    ''' <summary>
    ''' Takes dithering type, resolution and a ReconocerHuella flag, and returns the fingerprint and
    ''' ColorEncontrado by reference.
    ''' </summary>
    Sub RasterizarDepositoDithering(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByVal resolucionDPI As Integer, ByVal TipoDithering As String, ByVal ReconocerHuella As Boolean, ByRef HuellaDigital As String, ByRef ColorEncontrado As Integer, ByRef ErroresDocs As String, ByRef DescripcionError As String)
    ''' <summary>
    ''' Its signature is identical to RasterizarDepositoDithering; only the name tells them apart.
    ''' </summary>
    Sub RasterizarDepositoDitheringSinSR(ByVal RutaDepositoZip As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByVal resolucionDPI As Integer, ByVal TipoDithering As String, ByVal ReconocerHuella As Boolean, ByRef HuellaDigital As String, ByRef ColorEncontrado As Integer, ByRef ErroresDocs As String, ByRef DescripcionError As String)
    ''' <summary>
    ''' Gives its result through a ByRef JSON string, while ExtraeVersionFormulario below returns
    ''' its string directly.
    ''' </summary>
    Sub ExtraeClaveVersion(ByVal RutaDepositoZip As String, ByRef JsonClaveVersion As String)
    Function ExtraeVersionFormulario(ByVal RutaDepositoZip As String) As String
    Sub CalculaSha256ESEF(ByVal RutaDepositoZip As String, ByRef HashESEF As String, ByRef DescripcionError As String)
    ''' <summary>
    ''' Takes a separate PDF path next to the deposit zip.
    ''' </summary>
    Sub RasterizarDepositoESEF(ByVal RutaDepositoZip As String, ByVal RutaFicheroPDF As String, ByVal RutaAprobacionCuentas As String, ByVal RutaDestinoImagenes As String, ByRef ErroresDocs As String, ByRef DescripcionError As String)
    ''' <summary>
    ''' idInstCuest is ByRef, so the call can replace the caller's InfoCuest as well as return the
    ''' FormulValor.
    ''' </summary>
    Function DameFormulValor(ByVal RutaDepositoZip As String, ByRef idInstCuest As InfoCuest) As FormulValor
    ''' <summary>
    ''' Stream overload of the path version above, letting a deposit be read without a file on disk.
    ''' </summary>
    Function DameFormulValor(ByVal FicheroZip As Stream, ByRef idInstCuest As InfoCuest) As FormulValor
    ''' <summary>
    ''' Returns the requested pages as byte arrays keyed by string, read from a zip path.
    ''' </summary>
    Function RasterizarPaginasDeposito(ByVal RutaDepositoZip As String, ByVal Paginas As List(Of String), ByRef DescripcionError As String) As Dictionary(Of String, Byte())
    ''' <summary>
    ''' Stream overload, with the same parameters as the Lanzador method that forwards to the D2
    ''' agent.
    ''' </summary>
    Function RasterizarPaginasDeposito(ByVal FicheroZip As Stream, ByVal Paginas As List(Of String), ByRef DescripcionError As String) As Dictionary(Of String, Byte())
    ''' <summary>
    ''' Parses a zip stream into an XmlDocument and returns Nif, Ejercicio, esD2 and any error text
    ''' by reference; Lanzador forwards to a method of this same signature.
    ''' </summary>
    Function DameContenidoTRDeZip(ByVal strmZIPOrigen As Stream, ByRef Nif As String, ByRef Ejercicio As Integer, ByRef mensajeError As String, ByRef esD2 As Boolean) As XmlDocument
End Interface
