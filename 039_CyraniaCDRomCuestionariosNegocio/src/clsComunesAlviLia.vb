' Builds the folder paths, data file names and XML header nodes used to store questionnaires of
' type "CBA" (annual) and "CBT" (quarterly); every path function rejects any other type with an
' exception. CrearRutaDatos creates the company folder when it is missing, while ObtenerRutaDatos
' and ObtenerRutaDatosAnterior throw if the base or company folder does not exist. File names all
' follow one pattern: year, application digit, an optional "_" plus quarter for quarterly files,
' then "." plus a two-letter type code and ".xml". The quarterly name lists assign each quarter to
' idCuest.COD_TRIMESTRE in turn, because ObtenerNombreFicheroDatos reads the quarter from there.
' On the XML side, CreaXmlDocumentoCuestionario must run before CreaDatosCabecera, which adds
' header nodes under the existing root element using CreaNodo.
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.AlviLia.MiroRen
Imports System.Xml

Public Class clsComunesAlviLia
    ''' <summary>
    ''' Two-letter codes placed between the dots of a data file name; ObtenerIndicadorTipoFichero
    ''' hands out the same codes, so both mappings must be changed together.
    ''' </summary>
    Private Const cTipoFichero_Cuestionario As String = "ET"
    Private Const cTipoFichero_FicherosAdjuntos As String = "AT"
    Private Const cTipoFichero_ExplicacionesReglas As String = "EX"

    ''' <summary>
    ''' Disquete has no type code: ObtenerNombreFicheroDatos gives it the fixed name "Disquete.xml",
    ''' and ObtenerIndicadorTipoFichero returns an empty string for it.
    ''' </summary>
    Public Enum eTipoFicheroDatos
        Cuestionario
        FicherosAdjuntos
        ExplicacionesReglas
        Disquete
    End Enum

    ''' <summary>
    ''' Crear directorio para los datos de un cuestionario ( y su empresa ) en la carpeta de los datos del cuestionario, si no existe.
    ''' </summary>
    ''' <param name="idCuest">Identificador del cuestionario.</param>
    ''' <returns>Ruta de la carpeta del cuestionario y la empresa.</returns>
    Public Shared Function CrearRutaDatos(ByVal idCuest As IDInstCuest) As String
        ' The path returned here has no trailing separator, unlike ObtenerRutaDatos, so callers
        ' must join file names with Path.Combine rather than plain concatenation.
        Dim ruta As String

        'De momento solo se admiten, para grabar el cuestionario tramitado con alviLia, el trimestral y el anual.
        If idCuest.COD_TIPO_CUESTIONARIO <> "CBA" AndAlso idCuest.COD_TIPO_CUESTIONARIO <> "CBT" Then Throw New Exception(My.Resources.Missatges.TipoCuestionarioNoTratatable + " " + idCuest.COD_TIPO_CUESTIONARIO)

        ' After the guard above, the code is either "CBA" or "CBT", so one of the two branches
        ' always assigns the type.
        Dim tipoCuestionario As Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            tipoCuestionario = Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario.ANUAL
        ElseIf idCuest.COD_TIPO_CUESTIONARIO = "CBT" Then
            tipoCuestionario = Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario.TRIMESTRAL
        End If

        ruta = Cyrania.CDRom.Comunes.AccesoRecursos.DirectoriosCuestionarios.DatosCuestionarioElectronico(tipoCuestionario)
        ' The company identifier becomes a subfolder of the base folder for the questionnaire
        ' type.
        ruta = IO.Path.Combine(ruta, idCuest.COD_ID_EMPRESA)

        ' Directory.CreateDirectory also creates any missing parent folders, so the base folder
        ' does not need to exist beforehand.
        If Not IO.Directory.Exists(ruta) Then IO.Directory.CreateDirectory(ruta)

        Return ruta
    End Function

    ''' <summary>
    ''' Obtener el directorio de los datos de un cuestionario ( y su empresa ) en la carpeta de los datos del cuestionario.
    ''' </summary>
    ''' <param name="idCuest">Identificador del cuestionario.</param>
    ''' <returns>Ruta de la carpeta del cuestionario y la empresa.</returns>
    Public Shared Function ObtenerRutaDatos(ByVal idCuest As IDInstCuest) As String
        ' Unlike CrearRutaDatos this never creates anything; it checks the base folder and the
        ' company folder separately so that the exception message tells which one is missing.
        Dim ruta As String

        'De momento solo se admiten, para grabar el cuestionario tramitado con alviLia, el trimestral y el anual.
        If idCuest.COD_TIPO_CUESTIONARIO <> "CBA" AndAlso idCuest.COD_TIPO_CUESTIONARIO <> "CBT" Then Throw New Exception(My.Resources.Missatges.TipoCuestionarioNoTratatable + " " + idCuest.COD_TIPO_CUESTIONARIO)

        Dim tipoCuestionario As Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            tipoCuestionario = Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario.ANUAL
        ElseIf idCuest.COD_TIPO_CUESTIONARIO = "CBT" Then
            tipoCuestionario = Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario.TRIMESTRAL
        End If

        ruta = Cyrania.CDRom.Comunes.AccesoRecursos.DirectoriosCuestionarios.DatosCuestionarioElectronico(tipoCuestionario)

        ' The trailing backslash lets the company identifier be appended by plain concatenation
        ' below.
        If Not ruta.EndsWith("\") Then ruta = String.Concat(ruta, "\")

        If Not IO.Directory.Exists(ruta) Then Throw New Exception(My.Resources.Missatges.RutaDatosCuestionariosInexistente + " " + ruta)

        ' The returned path ends in a backslash, so a file name from ObtenerNombreFicheroDatos can
        ' be appended directly.
        ruta = String.Concat(ruta, idCuest.COD_ID_EMPRESA, "\")
        If Not IO.Directory.Exists(ruta) Then Throw New Exception(My.Resources.Missatges.RutaDatosEmpresaInexistente + " " + ruta)

        Return ruta
    End Function

    ''' <summary>
    ''' Obtener el directorio de la prepublicación del cuestionario (carpeta de disquete)
    ''' </summary>
    ''' <returns>Ruta de la carpeta de la prepublicación.</returns>
    Public Shared Function ObtenerDirectorioEnvio() As String
        Return Cyrania.CDRom.Comunes.AccesoRecursos.DirectoriosCuestionarios.DirectorioTrabajoBaseSeleccionado(clsDatosGlobales.TipoCuestionario)
    End Function

    ''' <summary>Directorio temporal de la prepublicación del cuestionario para el grabado.</summary>
    ''' <returns>Ruta de la carpeta TEMP_ENVIO del ejercicio indicado</returns>
    Public Shared Function ObtenerDirectorioEnvioTmp(ByVal idCuest As IDInstCuest) As String
        Return Cyrania.CDRom.Comunes.AccesoRecursos.ConfiguradorAppCuestionarios.DameRutaTmpEnvio(clsDatosGlobales.TipoCuestionario, idCuest.COD_EJERCICIO, idCuest.COD_ID_EMPRESA)
    End Function

    ''' <summary>
    ''' Obtener el directorio de los datos de un cuestionario (el año anterior al del cuestionario) y su empresa en la carpeta de los datos del cuestionario.
    ''' </summary>
    ''' <param name="idCuest">Identificador del cuestionario.</param>
    ''' <returns>Ruta de la carpeta del cuestionario y la empresa.</returns>
    Public Shared Function ObtenerRutaDatosAnterior(ByVal idCuest As IDInstCuest) As String
        ' Same checks and shape of result as ObtenerRutaDatos, but rooted at the folder of the
        ' previous publication year.
        Dim ruta As String

        If idCuest.COD_TIPO_CUESTIONARIO <> "CBA" AndAlso idCuest.COD_TIPO_CUESTIONARIO <> "CBT" Then Throw New Exception(My.Resources.Missatges.TipoCuestionarioNoTratatable + " " + idCuest.COD_TIPO_CUESTIONARIO)

        Dim tipoCuestionario As Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            tipoCuestionario = Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario.ANUAL
        ElseIf idCuest.COD_TIPO_CUESTIONARIO = "CBT" Then
            tipoCuestionario = Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario.TRIMESTRAL
        End If

        ' The year comes from the publication-year constant minus one, not from
        ' idCuest.COD_EJERCICIO; idCuest only supplies the type and the company.
        ruta = Cyrania.CDRom.Comunes.AccesoRecursos.DirectoriosCuestionarios.DatosCuestionarioElectronicoEjercicio(tipoCuestionario, Cyrania.CDRom.Comunes.Utils.Constantes.cAnyo_PublicacionCD - 1)

        If Not ruta.EndsWith("\") Then ruta += "\"

        If Not IO.Directory.Exists(ruta) Then Throw New Exception(My.Resources.Missatges.RutaDatosCuestionariosInexistente + " " + ruta)

        ruta = ruta + idCuest.COD_ID_EMPRESA + "\"
        If Not IO.Directory.Exists(ruta) Then Throw New Exception(My.Resources.Missatges.RutaDatosEmpresaInexistente + " " + ruta)

        Return ruta
    End Function

    ''' <summary>
    ''' Obtiene el nombre de un fichero de datos en base a un tipo de fichero.
    ''' </summary>
    ''' <param name="tipoFichero">Tipo de fichero para el que se obtiene el nombre.</param>
    ''' <param name="idCuest">Identificador del cuestionario.</param>
    ''' <returns>Nombre del fichero.</returns>
    Public Shared Function ObtenerNombreFicheroDatos(ByVal tipoFichero As eTipoFicheroDatos, ByVal idCuest As IDInstCuest) As String
        ' For example, an annual questionnaire for 2023 of type Cuestionario gives "2023" + digit
        ' + ".ET.xml", and a quarterly one for quarter 2 gives "2023" + digit + "_2.ET.xml".
        Dim nombreFichero As String

        If tipoFichero = eTipoFicheroDatos.Disquete Then
            nombreFichero = "Disquete.xml"
        Else
            Dim trimestral As Boolean = (idCuest.COD_TIPO_CUESTIONARIO = "CBT")
            Dim sTemp As String
            Dim sTypeFile As String = String.Empty

            sTemp = idCuest.COD_EJERCICIO.ToString

            ' Disquete never reaches this Select because it was handled above, so sTypeFile is
            ' always set here.
            Select Case tipoFichero
                Case eTipoFicheroDatos.Cuestionario
                    sTypeFile = cTipoFichero_Cuestionario
                Case eTipoFicheroDatos.FicherosAdjuntos
                    sTypeFile = cTipoFichero_FicherosAdjuntos
                Case eTipoFicheroDatos.ExplicacionesReglas
                    sTypeFile = cTipoFichero_ExplicacionesReglas
            End Select

            If trimestral Then
                ' The quarter is checked only for quarterly questionnaires; annual names ignore
                ' COD_TRIMESTRE entirely.
                If idCuest.COD_TRIMESTRE < 1 OrElse idCuest.COD_TRIMESTRE > 4 Then Throw New Exception(My.Resources.Missatges.TrimestreEnteUnoYCuatro)

                ' The application digit depends only on whether the questionnaire is quarterly, so
                ' it is the same for all four quarters of a year.
                sTemp += Cyrania.CDRom.Comunes.AccesoRecursos.DirectoriosCuestionarios.DigitoAplicacion(trimestral).ToString
                sTemp += "_" + idCuest.COD_TRIMESTRE.ToString
                sTemp += "." + sTypeFile + ".xml"
            Else
                sTemp += Cyrania.CDRom.Comunes.AccesoRecursos.DirectoriosCuestionarios.DigitoAplicacion(trimestral).ToString
                sTemp += "." + sTypeFile + ".xml"
            End If
            nombreFichero = sTemp
        End If

        Return nombreFichero
    End Function

    ''' <summary>
    ''' Mirrors the Select in ObtenerNombreFicheroDatos; Disquete and any other value give an empty
    ''' string.
    ''' </summary>
    Public Shared Function ObtenerIndicadorTipoFichero(ByVal tipoFichero As eTipoFicheroDatos) As String
        Dim tipo As String

        Select Case tipoFichero
            Case eTipoFicheroDatos.Cuestionario
                tipo = cTipoFichero_Cuestionario
            Case eTipoFicheroDatos.FicherosAdjuntos
                tipo = cTipoFichero_FicherosAdjuntos
            Case eTipoFicheroDatos.ExplicacionesReglas
                tipo = cTipoFichero_ExplicacionesReglas
            Case Else
                tipo = String.Empty
        End Select

        Return tipo
    End Function

    ''' <summary>
    ''' Obtiene los nombres de los fichero de datos de un cuestionario trimestral.
    ''' </summary>
    ''' <param name="idCuest">Identificador del cuestionario.</param>
    ''' <returns>Listado de los nombres de ficheros.</returns>
    Public Shared Function ObtenerNombreFicherosDatosTrimestral(ByVal idCuest As IDInstCuest) As List(Of String)
        ' Returns an empty list for any type other than "CBT".
        Dim nombreFichero As String
        Dim res As New List(Of String)

        If idCuest.COD_TIPO_CUESTIONARIO = "CBT" Then
            For i As Integer = 1 To 4 '4 trimestres
                ' The quarter is set on idCuest because ObtenerNombreFicheroDatos reads it from
                ' there; when the loop ends it holds 4.
                idCuest.COD_TRIMESTRE = i

                nombreFichero = ObtenerNombreFicheroDatos(eTipoFicheroDatos.Cuestionario, idCuest)
                res.Add(nombreFichero)
            Next
        End If

        Return res
    End Function

    ''' <summary>
    ''' Same as ObtenerNombreFicherosDatosTrimestral but for rule explanation files (code "EX"),
    ''' again setting the quarter on idCuest for each name.
    ''' </summary>
    Public Shared Function ObtenerNombreFicherosExplicacionesTrimestral(ByVal idCuest As IDInstCuest) As List(Of String)
        Dim nombreFichero As String
        Dim res As New List(Of String)

        If idCuest.COD_TIPO_CUESTIONARIO = "CBT" Then
            For i As Integer = 1 To 4 '4 trimestres
                idCuest.COD_TRIMESTRE = i

                nombreFichero = ObtenerNombreFicheroDatos(eTipoFicheroDatos.ExplicacionesReglas, idCuest)
                res.Add(nombreFichero)
            Next
        End If

        Return res
    End Function

    ''' <summary>
    ''' Same loop for attachment files (code "AT"), returning four names in quarter order for "CBT"
    ''' and an empty list otherwise.
    ''' </summary>
    Public Shared Function ObtenerNombreFicherosAdjuntosTrimestral(ByVal idCuest As IDInstCuest) As List(Of String)
        Dim nombreFichero As String
        Dim res As New List(Of String)

        If idCuest.COD_TIPO_CUESTIONARIO = "CBT" Then
            For i As Integer = 1 To 4 '4 trimestres
                idCuest.COD_TRIMESTRE = i

                nombreFichero = ObtenerNombreFicheroDatos(eTipoFicheroDatos.FicherosAdjuntos, idCuest)
                res.Add(nombreFichero)
            Next
        End If

        Return res
    End Function

    ''' <summary>
    ''' Returns full paths in a fixed order: for an annual questionnaire three paths (ET, EX, AT);
    ''' for a quarterly one twelve, four ET, then four EX, then four AT, each group in quarter order
    ''' 1 to 4.
    ''' </summary>
    Public Shared Function ObtenerListaNombresFicheros(ByVal idCuest As IDInstCuest, ByVal rutaBase As String) As List(Of String)
        Dim nombreFichero As String
        Dim trimestral As Boolean
        Dim res As New List(Of String)

        res = New List(Of String)
        trimestral = (idCuest.COD_TIPO_CUESTIONARIO = "CBT")

        ' A backslash is added when missing, so the base folder may be given with or without one.
        If Not rutaBase.EndsWith("\") Then rutaBase = String.Concat(rutaBase, "\")

        If Not trimestral Then
            nombreFichero = rutaBase + ObtenerNombreFicheroDatos(eTipoFicheroDatos.Cuestionario, idCuest)
            res.Add(nombreFichero)

            nombreFichero = rutaBase + ObtenerNombreFicheroDatos(eTipoFicheroDatos.ExplicacionesReglas, idCuest)
            res.Add(nombreFichero)

            nombreFichero = rutaBase + ObtenerNombreFicheroDatos(eTipoFicheroDatos.FicherosAdjuntos, idCuest)
            res.Add(nombreFichero)
        Else
            ' These helpers change idCuest.COD_TRIMESTRE as they build the names.
            For Each nombreFichero In clsComunesAlviLia.ObtenerNombreFicherosDatosTrimestral(idCuest)
                nombreFichero = rutaBase + nombreFichero
                res.Add(nombreFichero)
            Next

            For Each nombreFichero In clsComunesAlviLia.ObtenerNombreFicherosExplicacionesTrimestral(idCuest)
                nombreFichero = rutaBase + nombreFichero
                res.Add(nombreFichero)
            Next

            For Each nombreFichero In clsComunesAlviLia.ObtenerNombreFicherosAdjuntosTrimestral(idCuest)
                nombreFichero = rutaBase + nombreFichero
                res.Add(nombreFichero)
            Next
        End If

        Return res
    End Function

    ''' <summary>
    ''' Gives the same year-plus-digit prefix that starts every data file name; CreaDatosCabecera
    ''' writes it as the "Code" header value.
    ''' </summary>
    Public Shared Function ObtenerPrefijoFicheroDatos(ByVal idCuest As IDInstCuest) As String
        Dim trimestral As Boolean

        trimestral = (idCuest.COD_TIPO_CUESTIONARIO = "CBT")
        Return idCuest.COD_EJERCICIO.ToString + Cyrania.CDRom.Comunes.AccesoRecursos.DirectoriosCuestionarios.DigitoAplicacion(trimestral).ToString
    End Function

#Region " PFD: Desde alviLia "

    ''' <summary>
    ''' Produces a document that holds only an XML declaration and an empty root element with the
    ''' given name, ready for CreaDatosCabecera and the data nodes.
    ''' </summary>
    Public Shared Function CreaXmlDocumentoCuestionario(ByVal nombreNodoRoot As String) As XmlDocument
        Dim ppeDataRoot As XmlElement
        Dim nodeDeclaration As XmlDeclaration
        Dim res As New XmlDocument

        nodeDeclaration = res.CreateXmlDeclaration("1.0", "UTF-8", Nothing)

        ppeDataRoot = res.CreateElement(nombreNodoRoot)

        ' No root exists yet, so DocumentElement is Nothing and InsertBefore adds the declaration
        ' as the first child; the root appended next follows it.
        res.InsertBefore(nodeDeclaration, res.DocumentElement)
        res.AppendChild(ppeDataRoot)

        Return res
    End Function

    ''' <summary>
    ''' Needs a document that already has a root element, such as one from
    ''' CreaXmlDocumentoCuestionario, since the headers are added under DocumentElement.
    ''' </summary>
    Public Shared Sub CreaDatosCabecera(ByVal xmlDoc As XmlDocument, ByVal idCuest As IDInstCuest, ByVal form As Formul)
        Dim headers As XmlElement
        Dim stDatos As stDatosNodoAlviLia
        Dim nomFo As String = String.Empty
        Dim verLog As Integer = -1
        Dim subVerLog As Integer = -1
        Dim verFis As Integer = -1

        ' Without a form, Nomfo is written empty and the three version headers are written as -1.
        If form IsNot Nothing Then
            nomFo = ObtenerNomfo(form.GetIdFV(0))
            verLog = form.VerLog
            subVerLog = form.SubVerLog
            verFis = form.VerFis
        End If

        headers = xmlDoc.CreateElement("evneniaHeaders")
        ' PrependChild puts the headers first under the root even if data nodes were appended
        ' earlier; the six header elements then keep the order in which they are appended below.
        xmlDoc.DocumentElement.PrependChild(headers)

        ' Numeric header with precision 18 and scale 0, holding the year-plus-digit prefix of the
        ' data file names.
        stDatos = New stDatosNodoAlviLia("Code", "evneniaCode", "Code", stDatosNodoAlviLia.eTipoNodo.Numerico, 18, 0, 0)
        headers.AppendChild(CreaNodo("evneniaHeader", xmlDoc, stDatos, ObtenerPrefijoFicheroDatos(idCuest)))

        stDatos = New stDatosNodoAlviLia("Nomfo", "evneniaNomfo", "Nomfo", stDatosNodoAlviLia.eTipoNodo.Cadena, 0, 0, 255)
        headers.AppendChild(CreaNodo("evneniaHeader", xmlDoc, stDatos, nomFo))

        stDatos = New stDatosNodoAlviLia("Verlog", "evneniaVerlog", "Verlog", stDatosNodoAlviLia.eTipoNodo.Numerico, 18, 0, 0)
        headers.AppendChild(CreaNodo("evneniaHeader", xmlDoc, stDatos, verLog.ToString))

        stDatos = New stDatosNodoAlviLia("Subverlog", "evneniaSubverlog", "Subverlog", stDatosNodoAlviLia.eTipoNodo.Numerico, 18, 0, 0)
        headers.AppendChild(CreaNodo("evneniaHeader", xmlDoc, stDatos, subVerLog.ToString))

        stDatos = New stDatosNodoAlviLia("Verfis", "evneniaVerfis", "Verfis", stDatosNodoAlviLia.eTipoNodo.Numerico, 18, 0, 0)
        headers.AppendChild(CreaNodo("evneniaHeader", xmlDoc, stDatos, verFis.ToString))

        stDatos = New stDatosNodoAlviLia("IdTexte", "evneniaIdTexte", "IdTexte", stDatosNodoAlviLia.eTipoNodo.Cadena, 0, 0, 255)
        ' The company identifier goes into the IdTexte header as a string of up to 255 characters.
        headers.AppendChild(CreaNodo("evneniaHeader", xmlDoc, stDatos, idCuest.COD_ID_EMPRESA))
    End Sub

    ''' <summary>
    ''' Copies the node metadata into attributes: numeric nodes get type "Number" with precision and
    ''' scale, string nodes get "Varchar2" with length, and the fields of the other kind are not
    ''' written.
    ''' </summary>
    Public Shared Function CreaNodo(ByVal nombreNodo As String, ByVal xmlDoc As XmlDocument, ByVal datosNodo As stDatosNodoAlviLia, ByVal valor As String) As XmlElement
        Dim res As XmlElement

        res = xmlDoc.CreateElement(nombreNodo)
        res.SetAttribute("evneniaCode", datosNodo.evneniaCode)
        res.SetAttribute("evneniaName", datosNodo.evneniaName)
        res.SetAttribute("evneniaDescription", datosNodo.evneniaDescription)
        Select Case datosNodo.evneniaType
            Case Is = stDatosNodoAlviLia.eTipoNodo.Numerico
                res.SetAttribute("evneniaType", "Number")
                res.SetAttribute("evneniaPrecision", datosNodo.evneniaPrecision.ToString)
                res.SetAttribute("evneniaScale", datosNodo.evneniaScale.ToString)
            Case Is = stDatosNodoAlviLia.eTipoNodo.Cadena
                res.SetAttribute("evneniaType", "Varchar2")
                res.SetAttribute("evneniaLength", datosNodo.evneniaLength.ToString)
        End Select

        ' Setting InnerText stores the value as escaped text, so characters such as "<" or "&" in
        ' it do not break the XML.
        res.InnerText = valor

        Return res
    End Function

    ''' <summary>
    ''' Type "CBA" with subtype "N" gives "AN", any other "CBA" subtype gives "AB", and every other
    ''' type gives "TN"; an underscore and the year follow, as in "AN_" plus the year.
    ''' </summary>
    Private Shared Function ObtenerNomfo(ByVal cuest As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania) As String
        Dim res As String

        If cuest.Tipo = "CBA" Then
            If cuest.SubTipo = "N" Then
                res = "AN"
            Else
                res = "AB"
            End If
        Else
            res = "TN"
        End If
        res += "_" + cuest.Ejercicio

        Return res
    End Function

#End Region

End Class
