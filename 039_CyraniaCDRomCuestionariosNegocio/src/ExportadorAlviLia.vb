' Builds two XML documents for one questionnaire instance and writes both to the company's data
' folder. One holds the answers: header data under a miroRen root, then an evneniaFieldBodys list.
' The other holds rule explanations under an Explicadas root. IniciarCuestionario must run first,
' because it sets the id, the folder and fresh documents that the other methods share. Each
' EstablecerCampoValor and EstablecerExplicacion call then appends one entry, in call order, and
' FinalizarCuestionario saves both files. Calling IniciarCuestionario again discards any entries
' not yet saved.
Imports System.IO
Imports System.Xml
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class ExportadorAlviLia
    Implements IExportadorCuestionarios

    Private _datosCuestionario As XmlDocument
    Private _datosExplicaciones As XmlDocument
    Private _rutaEmpresa As String
    Private _idCuest As IDInstCuest

    Public Sub IniciarCuestionario(ByVal idCuest As IDInstCuest, ByVal form As Galvelor.alviLia.MiroRen.Formul) Implements IExportadorCuestionarios.IniciarCuestionario
        _idCuest = idCuest
        _rutaEmpresa = clsComunesAlviLia.ObtenerRutaDatos(_idCuest)
        _datosCuestionario = clsComunesAlviLia.CreaXmlDocumentoCuestionario("miroRen")
        clsComunesAlviLia.CreaDatosCabecera(_datosCuestionario, _idCuest, form)

        'Creamos los nodos evneniaFieldBodys y Explicadas
        Dim valores As XmlElement = _datosCuestionario.CreateElement("evneniaFieldBodys")
        ' The list is appended after the header data. EstablecerCampoValor finds it by the
        ' absolute path /miroRen/evneniaFieldBodys, so the root name passed above must stay
        ' "miroRen".
        _datosCuestionario.DocumentElement.AppendChild(valores)

        _datosExplicaciones = clsComunesAlviLia.CreaXmlDocumentoCuestionario("Explicadas")
    End Sub

    ''' <summary>
    ''' Busca el nodo padre, crea el nuevo nodo y lo mete en la estructura
    ''' </summary>
    Public Sub EstablecerCampoValor(ByVal clave As String, ByVal valor As String) Implements IExportadorCuestionarios.EstablecerCampoValor
        ' evneniaFieldBodys exists only after IniciarCuestionario.
        Dim nodoPadre As XmlNode = _datosCuestionario.SelectSingleNode("/miroRen/evneniaFieldBodys")
        ' Every value is stored as a string node, with the key in all three descriptive slots and
        ' the same fixed numbers for every field. Setting the same key twice appends two nodes,
        ' and the importer's lookup by key throws when it finds more than one.
        Dim datosNodo As stDatosNodoAlviLia = New stDatosNodoAlviLia(clave, clave, clave, stDatosNodoAlviLia.eTipoNodo.Cadena, 0, 0, 255)
        nodoPadre.AppendChild(clsComunesAlviLia.CreaNodo("evneniaFieldBody", _datosCuestionario, datosNodo, valor))

    End Sub

    Public Sub EstablecerExplicacion(ByVal regla As String, ByVal texto As String) Implements IExportadorCuestionarios.EstablecerExplicacion
        ' The explanations document is Nothing until IniciarCuestionario runs, so calling this
        ' earlier throws.
        Dim nodoPadre As XmlNode = _datosExplicaciones.SelectSingleNode("/Explicadas")
        Dim explicacion As XmlElement = _datosExplicaciones.CreateElement("Explicada")

        ' These attribute names must match the ones ImportadorAlviLia.ObtenerExplicacion
        ' reads.
        explicacion.SetAttribute("n_test", regla)
        explicacion.SetAttribute("explicacion", texto)

        nodoPadre.AppendChild(explicacion)
    End Sub

    Public Sub FinalizarCuestionario() Implements IExportadorCuestionarios.FinalizarCuestionario
        ' The file name is joined to the folder with &, not Path.Combine, so the folder text must
        ' already end in a separator for the file to land inside it.
        Dim ruta As String = _rutaEmpresa & clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.Cuestionario, _idCuest)

        ' StreamWriter overwrites any existing file, and Using closes it even if Save throws. If
        ' this save fails, the explanations file below is not written.
        Using writer = New System.IO.StreamWriter(ruta)
            _datosCuestionario.Save(writer)
        End Using

        ruta = _rutaEmpresa & clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.ExplicacionesReglas, _idCuest)
        Using writer = New System.IO.StreamWriter(ruta)
            _datosExplicaciones.Save(writer)
        End Using
    End Sub
End Class
