' Reads back the answers and explanations XML files and serves their entries by key or by
' position. A load method must run first. CargaDatosCuestionario resolves the folder from the
' instance id, and CargaDatosCuestionarioRuta takes an explicit file. Both set the flag that every
' query checks, and DescargaDatosCuestionario clears it along with both documents. A missing file
' yields an empty document instead of an error, so counts return zero and key lookups find
' nothing. Positional reads re-run their XPath query on each call, so indexes follow document
' order.
Imports System.Xml
Imports System.IO
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class ImportadorAlviLia
    Implements IImportadorCuestionarios

    Private _datosCuestionario As XmlDocument
    Private _datosExplicaciones As XmlDocument
    ''' <summary>
    ''' Guards every query, so reading before a load, or after an unload, throws a clear message
    ''' instead of failing on a Nothing document.
    ''' </summary>
    Private _datosCuestionarioCargados As Boolean = False

    Public Sub CargaDatosCuestionario(ByVal idCuest As IDInstCuest) Implements IImportadorCuestionarios.CargaDatosCuestionario
        Dim rutaEmpresa As String
        ' The previous-period folder is used only for type "CBA" when the exercise is exactly one
        ' less than the global one. For example, a global 10 with an instance 9 reads the previous
        ' folder, while an instance 10, or another type, reads the current folder.
        If (idCuest.COD_TIPO_CUESTIONARIO = "CBA") AndAlso (idCuest.COD_EJERCICIO = clsDatosGlobales.Ejercicio - 1) Then
            'Estamos importando del ejercicio anterior, buscamos la ruta correspondiente
            rutaEmpresa = clsComunesAlviLia.ObtenerRutaDatosAnterior(idCuest)
        Else
            rutaEmpresa = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
        End If
        ' Unlike the exporters, this joins folder and name with Path.Combine.
        CargaDatosFichero(Path.Combine(rutaEmpresa, clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.Cuestionario, idCuest)), _datosCuestionario)
        CargaDatosFichero(Path.Combine(rutaEmpresa, clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.ExplicacionesReglas, idCuest)), _datosExplicaciones)
        _datosCuestionarioCargados = True
    End Sub

    ''' <summary>
    ''' Loads only the answers file. The explanations document is left empty.
    ''' </summary>
    Public Sub CargaDatosCuestionarioRuta(rutaFicheroDatos As String) Implements IImportadorCuestionarios.CargaDatosCuestionarioRuta
        CargaDatosFichero(rutaFicheroDatos, _datosCuestionario)
        ' An XmlDocument with no root matches no nodes, so ObtenerNumExplicaciones returns 0 and
        ' ObtenerExplicacion rejects every index.
        _datosExplicaciones = New XmlDocument
        _datosCuestionarioCargados = True
    End Sub

    Public Sub DescargaDatosCuestionario() Implements IImportadorCuestionarios.DescargaDatosCuestionario
        _datosCuestionario = Nothing
        _datosExplicaciones = Nothing
        _datosCuestionarioCargados = False
    End Sub

    Public Function ObtenerNumCampoValor() As Integer Implements IImportadorCuestionarios.ObtenerNumCampoValor
        CompruebaDatosCargados()

        Return _datosCuestionario.SelectNodes("/miroRen/evneniaFieldBodys/evneniaFieldBody").Count
    End Function

    Public Function ObtenerCampoValor(ByVal clave As String, ByRef valor As String) As Boolean Implements IImportadorCuestionarios.ObtenerCampoValor
        CompruebaDatosCargados()

        ' The key is placed inside the XPath expression as a quoted literal.
        Dim nodos As XmlNodeList = _datosCuestionario.SelectNodes("/miroRen/evneniaFieldBodys/evneniaFieldBody[@evneniaCode=" & LiteralXPath(clave) & "]")

        ' Zero matches is a normal miss, reported through the return value with valor cleared.
        ' Exactly one match is a hit.
        Select Case nodos.Count
            Case 0
                valor = String.Empty
                Return False
            Case 1
                Dim nodo As XmlNode = nodos.Item(0)
                valor = nodo.InnerText
                Return True
            Case Else
                ' Duplicate keys can arise when the same key is set twice on export.
                Throw New Exception(My.Resources.Missatges.MasDeUnNodeEncontrado)
        End Select

    End Function

    Public Sub ObtenerCampoValor(ByVal orden As Integer, ByRef clave As String, ByRef valor As String) Implements IImportadorCuestionarios.ObtenerCampoValor
        CompruebaDatosCargados()

        Dim nodos As XmlNodeList = _datosCuestionario.SelectNodes("/miroRen/evneniaFieldBodys/evneniaFieldBody")

        ' Valid indexes run from 0 to Count-1. With 3 nodes, orden 3 or -1 throws.
        If orden < 0 OrElse orden >= nodos.Count Then
            Throw New Exception(My.Resources.Missatges.IndiceNodoFueraRango + " " + orden.ToString)
        End If

        Dim nodo As XmlNode = nodos.Item(orden)

        ' If a node lacks this attribute, ItemOf returns Nothing and this line throws
        ' NullReferenceException.
        clave = nodo.Attributes.ItemOf("evneniaCode").InnerText
        valor = nodo.InnerText

    End Sub

    Public Function ObtenerNumExplicaciones() As Integer Implements IImportadorCuestionarios.ObtenerNumExplicaciones
        CompruebaDatosCargados()

        Return _datosExplicaciones.SelectNodes("/Explicadas/Explicada").Count
    End Function

    Public Sub ObtenerExplicacion(ByVal orden As Integer, ByRef regla As String, ByRef texto As String) Implements IImportadorCuestionarios.ObtenerExplicacion
        CompruebaDatosCargados()

        Dim nodos As XmlNodeList = _datosExplicaciones.SelectNodes("/Explicadas/Explicada")

        If orden < 0 OrElse orden >= nodos.Count Then
            Throw New Exception(My.Resources.Missatges.IndiceNodoFueraRango + " " + orden.ToString)
        End If

        Dim nodo As XmlNode = nodos.Item(orden)

        regla = nodo.Attributes.ItemOf("n_test").InnerText
        texto = nodo.Attributes.ItemOf("explicacion").InnerText

    End Sub

    Private Sub CargaDatosFichero(ByVal rutaFichero As String, ByRef doc As XmlDocument)
        ' The document is replaced even when the file is missing, so no earlier data survives a
        ' reload. A malformed file makes Load throw.
        doc = New XmlDocument
        If File.Exists(rutaFichero) Then
            doc.Load(rutaFichero)
        End If
    End Sub

    Private Sub CompruebaDatosCargados()
        If Not _datosCuestionarioCargados Then
            Throw New Exception(My.Resources.Missatges.DatosCuestionarioNoCargados)
        End If
    End Sub

    Private Shared Function LiteralXPath(ByVal texto As String) As String
        ' Picks a quoting style the text cannot break. abc becomes 'abc', and O'Neil becomes
        ' "O'Neil". Text holding both quote kinds, such as a'b"c, becomes concat('a',"'",'b"c').
        ' An empty string gives '', which matches only an empty attribute.
        If Not texto.Contains("'") Then Return "'" & texto & "'"
        If Not texto.Contains("""") Then Return """" & texto & """"
        Return "concat('" & texto.Replace("'", "',""'"",'") & "')"
    End Function

End Class
