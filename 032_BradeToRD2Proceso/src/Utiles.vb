Imports System.Xml
Imports System.IO

Imports Galvelor.GARRATRA.Zip

Imports Galvelor.AlviLia

Imports BradeTo.D2
Imports BradeTo.D2.Utiles
Imports BradeTo.D2.Depuracion
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia
Imports BradeTo.D2.Depuracion.Formularios.Cache

Public Class Utiles

#Region " Carga Cuestionario "

    Public Shared Function CargaCuestionario(ficheroZIP As String, TrataXBRL As Boolean, ByRef estructuraCorrecta As Boolean, ByRef XML_Fusionado As String, mFormulsGlob As FormulsGlob) As Interfaz.InfoCuest

        Dim ficheroXML() As Byte = Nothing
        Dim ficheroXBRL() As Byte = Nothing

        ' Reset here so the flag is False even if opening the file throws before
        ' DescomprimeXBRLyXML assigns it.
        estructuraCorrecta = False

        DescomprimeXBRLyXML(ficheroZIP, TrataXBRL, ficheroXML, ficheroXBRL, estructuraCorrecta)

        If estructuraCorrecta Then
            ' He añadido esto porque para versiones v3.0 ó superiores, lo único que puede cambiar en la taxonomía es la versión de los metadatos
            Dim versionMetadatos As String = String.Empty
            ' versionMetadatos is only filled for a D2 deposit with key C8081220. Otherwise it
            ' stays empty and is passed on as an empty version subdirectory.
            CalculaClaveVersion(ficheroXML, versionMetadatos)

            Return CargaCuestionarioEnFormulsGlob(ficheroXML, ficheroXBRL, mFormulsGlob, XML_Fusionado, versionMetadatos)
        Else
            ' This overload reports a bad structure by returning Nothing. The other file and
            ' stream overloads throw instead.
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' si no lo paso por referencia el string XML_Fusionado(visualizar ficheros XBRL) no me lo rellena, porque lo asigna en la función 
    ''' y parece que se asigna en una variable local, no en la global
    ''' </summary>
    ''' <param name="ficheroZIP"></param>
    ''' <param name="TrataXBRL"></param>
    ''' <param name="mFormulsGlob"></param>
    Public Shared Function CargaCuestionario(ficheroZIP As String,
                                             TrataXBRL As Boolean,
                                             mFormulsGlob As FormulsGlob) As Interfaz.InfoCuest

        Dim ficheroXML() As Byte = Nothing
        Dim ficheroXBRL() As Byte = Nothing

        Dim estructuraCorrecta As Boolean
        DescomprimeXBRLyXML(ficheroZIP, TrataXBRL, ficheroXML, ficheroXBRL, estructuraCorrecta)

        If estructuraCorrecta Then
            Dim versionMetadatos As String = UtilesClaveVersion.CalculaClaveVersionMetadatos(ficheroXML)

            ' A literal Nothing passed ByRef is discarded, so the merged XML text is not returned
            ' to the caller.
            Return CargaCuestionarioEnFormulsGlob(ficheroXML, ficheroXBRL, mFormulsGlob, Nothing, versionMetadatos)
        Else
            Throw New System.Exception("Estructura del depósito incorrecta")

        End If

    End Function

    ''' <summary>
    ''' si no lo paso por referencia el string XML_Fusionado(visualizar ficheros XBRL) no me lo rellena, porque lo asigna en la función 
    ''' y parece que se asigna en una variable local, no en la global
    ''' </summary>
    ''' <param name="ficheroZIP"></param>
    ''' <param name="TrataXBRL"></param>
    ''' <param name="mFormulsGlob"></param>
    Public Shared Function CargaCuestionario(ficheroZIP As Stream,
                                             TrataXBRL As Boolean,
                                             mFormulsGlob As FormulsGlob) As Interfaz.InfoCuest

        Dim ficheroXML() As Byte = Nothing
        Dim ficheroXBRL() As Byte = Nothing

        Dim estructuraCorrecta As Boolean
        DescomprimeXBRLyXML(ficheroZIP, TrataXBRL, ficheroXML, ficheroXBRL, estructuraCorrecta)

        If estructuraCorrecta Then
            Dim versionMetadatos As String = UtilesClaveVersion.CalculaClaveVersionMetadatos(ficheroXML)

            Return CargaCuestionarioEnFormulsGlob(ficheroXML, ficheroXBRL, mFormulsGlob, Nothing, versionMetadatos)
        Else
            Throw New System.Exception("Estructura del depósito incorrecta")

        End If

    End Function

    Public Shared Function CargaCuestionario(xmlDoc As XmlDocument, mFormulsGlob As FormulsGlob) As Interfaz.InfoCuest
        Return CargaCuestionarioEnFormulsGlob(xmlDoc, mFormulsGlob, Nothing)
    End Function

#Region "Descomprimir"

    Private Shared Sub DescomprimeXBRLyXML(ficheroZIP As String, TrataXBRL As Boolean, ByRef ficheroXML() As Byte, ByRef ficheroXBRL() As Byte, ByRef estructuraCorrecta As Boolean)
        Using strmZIPEntrada As New FileStream(ficheroZIP, FileMode.Open, FileAccess.Read)
            DescomprimeXBRLyXML(strmZIPEntrada, TrataXBRL, ficheroXML, ficheroXBRL, estructuraCorrecta)
        End Using

    End Sub

    Private Shared Sub DescomprimeXBRLyXML(strmZIPOrigen As Stream, TrataXBRL As Boolean, ByRef ficheroXML() As Byte, ByRef ficheroXBRL() As Byte, ByRef estructuraCorrecta As Boolean)

        Try
            ' Cleared first so that, when TrataXBRL is False, a Nothing XBRL later marks an
            ' XML-only deposit.
            ficheroXBRL = Nothing
            ficheroXML = MemoryZip.DesComprimeFichero("deposito.XML", strmZIPOrigen)

            If ficheroXML Is Nothing Then
                estructuraCorrecta = False
                Exit Sub
            Else
                If Not TrataXBRL Then
                    estructuraCorrecta = True
                    Exit Sub
                End If

            End If

            ' An XBRL entry is required only when TrataXBRL is True. If it is missing, the
            ' structure is wrong even though the XML was found.
            ficheroXBRL = MemoryZip.DesComprimeFichero("deposito.XBRL", strmZIPOrigen)

            If ficheroXBRL Is Nothing Then
                estructuraCorrecta = False
                Exit Sub
            Else
                estructuraCorrecta = True
            End If

        Catch ex As Exception
            ' The flag is set before rethrowing so the ByRef caller sees False.
            estructuraCorrecta = False
            Throw
        End Try

    End Sub

#End Region

#End Region

    '  Métodos para eliminar las Claves SUBTIPO y POSPONER_PRESENTACION del Depósito

    ''' <summary>
    ''' Método para eliminar las Clave SUBTIPO y POSPONER_PRESENTACION del Deposito v2
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="RutaDestinoImagenes"></param>
    ''' <remarks></remarks>
    Public Shared Sub GeneraZIP_Flei(RutaDepositoZip As String, ByRef RutaDestinoImagenes As String, sinClavesSR As Boolean)
        ' Example: "dep.zip" is written as "dep.zip.flei.zip" inside RutaDestinoImagenes.
        Dim pathZIPFlei As String = Path.Combine(RutaDestinoImagenes, Path.GetFileName(RutaDepositoZip) + ".flei.zip")
        GeneraZIP_Flei_V2(RutaDepositoZip, pathZIPFlei, sinClavesSR)
    End Sub

    Public Shared Function GeneraZIP_Flei_V2(ZipOrigen As Byte(), sinClavesSR As Boolean) As Byte()
        Dim ZipFlei As Byte()

        Dim FicherosZipOriginal As Dictionary(Of String, Byte()) = MemoryZip.DesComprime(ZipOrigen)
        Dim nombreDep As String = String.Empty
        Dim nombreTR As String = String.Empty
        Dim DocXML As XmlDocument = Nothing
        For Each nomFich As String In FicherosZipOriginal.Keys
            ' Nos quedamos el contenido del XML sin el subtipo ni posponer presentación que se eliminará
            If nomFich.ToUpper().StartsWith("DEPOSITO.XML") Then
                DocXML = LeeDepositoXML(FicherosZipOriginal.Item(nomFich))
                nombreDep = nomFich
            End If
            If nomFich.ToUpper.StartsWith("TITULARREAL") Then
                nombreTR = nomFich
            End If
        Next

        If nombreDep <> String.Empty Then
            Dim infoClaves As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(DocXML, True, False, True, True, sinClavesSR, False)

            Dim XMLDoc As XmlDocument = Comunes.DataSets.ClavesD2Persistencia.GenerarXML(infoClaves, True, True)
            ' The rewritten XML is stored under the original entry name.
            FicherosZipOriginal.Item(nombreDep) = GrabaDepositoXML(XMLDoc)
        End If
        If nombreTR <> String.Empty Then
            FicherosZipOriginal.Remove(nombreTR)
        End If

        ' The archive is only recompressed, at level 9, when the deposit XML or the TITULARREAL
        ' entry was found.
        If nombreDep <> String.Empty OrElse nombreTR <> String.Empty Then
            ZipFlei = Galvelor.GARRATRA.Zip.MemoryZip.Comprime(FicherosZipOriginal, 9)

        Else
            ' With nothing changed, the input array itself is returned, not a copy.
            ZipFlei = ZipOrigen

        End If

        Return ZipFlei
    End Function

    Public Shared Sub GeneraZIP_Flei_V2(PathZipOrigen As String, PathZipDesti As String, sinClavesSR As Boolean)
        ' The destination is always written, even when nothing changed; an existing file is
        ' overwritten.
        Dim ZipOrigen As Byte() = System.IO.File.ReadAllBytes(PathZipOrigen)
        Dim ZipFlei As Byte() = GeneraZIP_Flei_V2(ZipOrigen, sinClavesSR)
        System.IO.File.WriteAllBytes(PathZipDesti, ZipFlei)
    End Sub

    ''' <summary>
    ''' Método para eliminar las Clave SUBTIPO y POSPONER_PRESENTACION del Deposito v1
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <remarks></remarks>
    Public Shared Sub GeneraZIP_Flei_Si_Distinto(RutaDepositoZip As String, ByRef RutaDestinoImagenes As String)
        Dim FicherosZipOriginal As Dictionary(Of String, Byte())

        Using strmZIPOrigen As Stream = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
            FicherosZipOriginal = MemoryZip.DesComprime(strmZIPOrigen)
            strmZIPOrigen.Close()
        End Using

        Dim nombreDep As String = ""
        Dim nombreTR As String = ""

        Dim DocXML As XmlDocument = Nothing

        For Each nomFich As String In FicherosZipOriginal.Keys
            ' Nos quedamos el contenido del XML sin el subtipo ni posponer presentación que se eliminará
            If nomFich.ToUpper.StartsWith("DEPOSITO.XML") Then
                DocXML = LeeDepositoXML(FicherosZipOriginal.Item(nomFich))
                nombreDep = nomFich
            End If
            If nomFich.ToUpper.StartsWith("TITULARREAL") Then
                nombreTR = nomFich
            End If
        Next

        Dim esDistinto As Boolean = False

        If nombreDep <> String.Empty Then
            ' Both reads differ only in the fourth flag. The XML is rewritten only when the
            ' filtered read drops at least one key: 120 keys against 118 visible triggers it,
            ' equal counts leave the XML untouched.
            Dim ClavesVisibles2018 As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = ClavesD2Persistencia.ConsultarXML(DocXML, True, False, True, False, False, False)
            Dim TodasClaves As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = ClavesD2Persistencia.ConsultarXML(DocXML, True, False, False, False, False, False)

            ' Comprobamos que solamente se elimina alguna clave que no hay que tener en cuenta en v2. 
            ' Ejemplo, si el SUBTIPO no ha cambiado mediante diseño, los dos XML tiene las mismas claves de trabajo
            If TodasClaves.Claves.Count > ClavesVisibles2018.Claves.Count Then
                ' GENERAR XML 
                Dim XMLDoc As XmlDocument = Comunes.DataSets.ClavesD2Persistencia.GenerarXML(ClavesVisibles2018, True, True)

                ' Convertir el XML Modificado a Byte()
                FicherosZipOriginal.Item(nombreDep) = Utiles.GrabaDepositoXML(XMLDoc)
                esDistinto = True
            End If
        End If


        If nombreTR <> String.Empty Then
            FicherosZipOriginal.Remove(nombreTR)
        End If

        ' Unlike GeneraZIP_Flei_V2, no file is written when neither the XML nor the TITULARREAL
        ' entry changed.
        If esDistinto OrElse nombreTR <> String.Empty Then
            ' GENERAR ZIP FLEI  - con el XML Modificado
            Dim fInfo As New FileInfo(RutaDepositoZip)
            ' The folder is joined by plain concatenation, so RutaDestinoImagenes must end with a
            ' path separator here. GeneraZIP_Flei uses Path.Combine instead.
            Using strmZIPDest As Stream = New FileStream(RutaDestinoImagenes + fInfo.Name + ".flei.zip", FileMode.Create, FileAccess.Write)
                MemoryZip.Comprime(FicherosZipOriginal, 9, strmZIPDest)

                strmZIPDest.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Recupera informacion de las claves contenidas como informacion de contexto y
    ''' memoria normalizada, según esta disponible según la versión del depósito
    ''' </summary>
    ''' <param name="RutaDepositoZip">Ruta del XML de depósito</param>
    ''' <returns></returns>
    ''' <remarks>Puesto que BradeTo.Proceso puede consumir BradeTo.D2.Comunes por eso han estado en Imagen4.Formularios.Utiles, pero la nueva tendencia
    ''' es hacer componentes utiles de negocio en BradeTo.D2.Comunes</remarks>
    Public Shared Function DameInfoClaves(RutaDepositoZip As String, conClaves As Boolean) As InfoClavesD2
        ' The original error stays as the inner exception, with the path added to the message.
        ' Stream errors arrive already wrapped by the stream overload.
        Try
            Using strmZIPOrigen As Stream = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
                Return DameInfoClaves(strmZIPOrigen, conClaves)
            End Using
        Catch ex As Exception
            Throw New System.Exception("Error accediendo al fichero " + RutaDepositoZip, ex)
        End Try
    End Function

    ''' <summary>
    ''' Recupera informacion de las claves contenidas como informacion de contexto y
    ''' memoria normalizada, según esta disponible según la versión del depósito
    ''' </summary>
    ''' <param name="strmZIPOrigen">Stream del XML de depósito</param>    
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DameInfoClaves(strmZIPOrigen As Stream, conClaves As Boolean) As InfoClavesD2
        Try


            Dim ficheroXML() As Byte = MemoryZip.DesComprimeFichero("DEPOSITO.XML", strmZIPOrigen)

            If ficheroXML Is Nothing Then
                ' This is caught by the handler below, so callers see it as the inner exception of
                ' "Error tratando el fichero".
                Throw New System.Exception("Estructura del depósito incorrecta")
            End If

            Dim XMLDoc As XmlDocument = LeeDepositoXML(ficheroXML)
            Return ConsultarXML(XMLDoc, conClaves, False, False, False, False, False)

        Catch ex As Exception
            Throw New System.Exception("Error tratando el fichero", ex)

        End Try

    End Function

    ''' <summary>
    ''' Recupera informacion de las claves contenidas como informacion de contexto y
    ''' memoria normalizada, según esta disponible según la versión del depósito
    ''' </summary>
    ''' <param name="XMLDoc">XMLDocument del depósito</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function DameInfoClaves(XMLDoc As XmlDocument, conClaves As Boolean) As InfoClavesD2
        Return ConsultarXML(XMLDoc, conClaves, False, False, False, False, False)
    End Function


    Public Shared Function CargaCuestionarioEnFormulsGlob(ficheroXML As Byte(), ficheroXBRL As Byte(), FormulsGlob As FormulsGlob, ByRef FusionXMLXBRL As String, subDirectorioVersion As String) As Interfaz.InfoCuest

        Dim XMLDoc As XmlDocument = LeeDepositoXML(ficheroXML)

        ' En primer lugar recupera información de las claves contenidas en el XML ya que
        ' de ellas depende la versión del XBRL a usar.
        Dim infoClaves As InfoClavesD2 = ConsultarXML(XMLDoc, False, False, False, False, False, False)

        Dim ejercicioMetadatos As Integer
        Dim xmlFusion As XmlDocument

        ' The XML-only path takes the deposit year as the metadata year without checking that a
        ' metadata folder exists. The XmlDocument overload does check this through
        ' ObtenerUltimoEjercicioMetadatos.
        If ficheroXBRL Is Nothing Then
            ' Si es 2009
            ejercicioMetadatos = infoClaves.EjercicioDepos
            xmlFusion = XMLDoc
        Else
            Dim FuerzaPrioridad As Boolean
            ' ¿Obtener ejercicio de la metadata? 
            Dim XMLDocXBRL As XmlDocument = LeeDepositoXBRL(ficheroXBRL, ejercicioMetadatos, subDirectorioVersion)

            FuerzaPrioridad = False
            ' Only metadata years up to 2012 may force XML priority. From 2013 on the merge always
            ' uses FusionarDepositos.
            If ejercicioMetadatos <= 2012 Then
                ' FuerzaPrioridad debe ser True cuando la memoria normalizada es KOrigen = 0 y se debe asignar 1
                FuerzaPrioridad = EsPrioritarioXML(XMLDocXBRL, XMLDoc)
            End If

            ' Mas adelante puede ser conveniente madurarlo al interior de las DLL, pero en año 2013
            ' con la estructura de BradeTo.Proceso -> (MiroRen,BradeTo.D2.Depuracion.xxx,BradeTo.D2.Depuracion.Formularios.xxx) de las DLL se hace complejo otras soluciones
            ' El cambio de importancia de la 8102 en la 63250 es debido a que para sustituir el valor de una clave XBRL
            ' no basta con llegar con el XBRL de la SS, sino que hay que llegar el contexto del depósito y si es tenido encuenta

            If FuerzaPrioridad Then
                xmlFusion = FusionarDepositosPrioridadXML(XMLDocXBRL, XMLDoc, infoClaves.MemoriaNormalizada)
            Else
                xmlFusion = FusionarDepositos(XMLDocXBRL, XMLDoc, infoClaves.MemoriaNormalizada)
            End If

        End If

        ' The value is taken as the last child of the Clave node. A value of 1 to 3 characters is
        ' left-padded to 4: "7" becomes "0007". Empty and longer values are left alone. This runs
        ' after the merge, so it applies whichever source supplied key 2001.
        Dim nodoc2001 As XmlNode = xmlFusion.SelectSingleNode("/Esquema/Claves/Clave[Codigo=2001]")
        If nodoc2001 IsNot Nothing AndAlso nodoc2001.LastChild.InnerText <> "" AndAlso nodoc2001.LastChild.InnerText.Length < 4 Then
            nodoc2001.LastChild.InnerText = nodoc2001.LastChild.InnerText.PadLeft(4, "0")
        End If

        ' This is captured after the 2001 padding, so the returned text matches what is loaded
        ' into the cache.
        FusionXMLXBRL = xmlFusion.InnerXml

        Return CargaCuestionarioEnCache(infoClaves, ejercicioMetadatos, xmlFusion, FormulsGlob)

    End Function

    Private Shared Function CargaCuestionarioEnFormulsGlob(XMLDoc As XmlDocument, FormulsGlob As FormulsGlob, ByRef FusionXMLXBRL As String) As Interfaz.InfoCuest

        ' En primer lugar recupera información de las claves contenidas en el XML ( sin claves para ganar rendimiento) ya que
        ' de ellas depende la versión del XBRL a usar.
        Dim infoClaves As ClavesD2Persistencia.InfoClavesD2 = ConsultarXML(XMLDoc, False, False, False, False, False, False)

        ' Obtener ejercicio de la metadata y ya de paso si existe el ejercicio de la metadata
        ' porque el XBRL solo existe hasta el ejercicio 2011
        Dim ejercicioMetadatos As Integer = ObtenerUltimoEjercicioMetadatos(infoClaves.EjercicioDepos)

        Return CargaCuestionarioEnCache(infoClaves, ejercicioMetadatos, XMLDoc, FormulsGlob)

    End Function

    Public Shared Function CargaCuestionarioEnFormulsGlobSoloXBRL(ficheroXBRL As Byte(), FormulsGlob As FormulsGlob, subDirectorioVersion As String) As Interfaz.InfoCuest

        ' Las metadatas son las del año del depósito
        Dim ejercicioMetadatos As Integer

        Dim XMLDoc As XmlDocument = LeeDepositoXBRL(ficheroXBRL, ejercicioMetadatos, subDirectorioVersion)

        Dim nodoc2001 As XmlNode = XMLDoc.SelectSingleNode("/Esquema/Claves/Clave[Codigo=2001]")
        If nodoc2001 IsNot Nothing AndAlso nodoc2001.LastChild.InnerText <> "" AndAlso nodoc2001.LastChild.InnerText.Length < 4 Then
            nodoc2001.LastChild.InnerText = nodoc2001.LastChild.InnerText.PadLeft(4, "0")
        End If

        ' USAR CLAVESSQL PARA GRABAR EN EL FORMULSGLOBAL LAS CLAVES DEL DEPÓSITO
        Return CargaCuestionarioEnCache(ConsultarXML(XMLDoc, False, False, False, False, False, False), ejercicioMetadatos, XMLDoc, FormulsGlob)

    End Function

    ''' <summary>
    ''' The lookup falls back by one year only. For deposit 2024 it uses 2024 if that folder exists,
    ''' otherwise 2023, and throws if neither exists.
    ''' </summary>
    Private Shared Function ObtenerUltimoEjercicioMetadatos(ejercicioDeposito As Integer) As Integer
        Dim ejercicioMetadatos As Integer

        If Directory.Exists(Ficheros.DameRutaMetadatos(ejercicioDeposito)) Then
            ejercicioMetadatos = ejercicioDeposito
        ElseIf Directory.Exists(Ficheros.DameRutaMetadatos(ejercicioDeposito - 1)) Then
            ejercicioMetadatos = ejercicioDeposito - 1
        Else
            Throw New Exception($"El ejercicio del depósito es {ejercicioDeposito}. No existen metadatos para tratar este ejercicio.")
        End If

        Return ejercicioMetadatos
    End Function

    ''' <summary>
    ''' ToArray copies the whole buffer regardless of stream position, so no rewind is needed after
    ''' Save.
    ''' </summary>
    Private Shared Function GrabaDepositoXML(FicheroXML As XmlDocument) As Byte()
        Dim strm As MemoryStream = New MemoryStream

        FicheroXML.Save(strm)

        Return strm.ToArray

    End Function

    Private Shared Function LeeDepositoXML(FicheroXML As Byte()) As XmlDocument
        Dim XMLDoc As New XmlDocument

        Dim strm As MemoryStream = New MemoryStream(FicheroXML)
        XMLDoc.Load(strm)
        strm.Close()

        Return XMLDoc

    End Function

    Public Shared Function LeeDepositoXBRL(FicheroXBRL As Byte(), ByRef ejercicioMetadatos As Integer, subDirectorioVersion As String) As XmlDocument
        Dim XMLDoc As XmlDocument = Nothing

        Dim GestorXBRL As New GestorXBRL.Traductor
        Dim mensErr As String = String.Empty

        Dim xmlDocXBRL As New XmlDocument
        Using strm As MemoryStream = New MemoryStream(FicheroXBRL)
            xmlDocXBRL.Load(strm)
        End Using

        ejercicioMetadatos = GestorXBRL.DameAñoTaxonomia(xmlDocXBRL, -1)

        ' -1 from DameAñoTaxonomia means the taxonomy year was not recognised.
        If ejercicioMetadatos = -1 Then
            Throw New System.Exception("Taxonomía no reconocida. " + mensErr)
        End If

        Dim ClavesNoImport As List(Of GestorXBRL.stClaveNoImportada) = Nothing

        If Not GestorXBRL.ObtenerD2(xmlDocXBRL, ejercicioMetadatos, subDirectorioVersion,
                                    2007, "CBB", XMLDoc, mensErr, ClavesNoImport) Then
            Throw New System.Exception("Error al leer el fichero XBRL. " + mensErr)
        Else

            ' The deposit year here comes from the XML translated from the XBRL, not from
            ' deposito.XML.
            Dim infoClaves As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(XMLDoc, False, False, False, False, False, False)

            ' The branches run in order and the first match wins. Taxonomy 2010 to 2015 or 2017 to
            ' 2024 (non-consolidated) only switches to the deposit year when that year lies in the
            ' same range. A non-consolidated taxonomy 2016 matches no branch and keeps the
            ' taxonomy year.
            If 2010 <= ejercicioMetadatos AndAlso ejercicioMetadatos <= 2015 Then
                ' SI tiene metadata 2010 a 2015 no hay que tomar la del deposito.

                If 2010 <= infoClaves.EjercicioDepos AndAlso infoClaves.EjercicioDepos <= 2015 Then
                    ' The deposit year is capped at Constantes.EjercicioAplicacion. With taxonomy
                    ' 2012, deposit 2014 and an application year of 2023 the result is 2014. A
                    ' deposit year above the application year uses the application year instead.
                    If infoClaves.EjercicioDepos <= Constantes.EjercicioAplicacion Then
                        ejercicioMetadatos = infoClaves.EjercicioDepos
                    Else
                        ejercicioMetadatos = Constantes.EjercicioAplicacion
                    End If
                End If

            ElseIf (2017 <= ejercicioMetadatos AndAlso ejercicioMetadatos <= 2024) _
            AndAlso infoClaves.TipoCuestionario.ToUpper <> "CONSOLIDADO" Then
                ' SI tiene metadata 2017 a 2024 no hay que tomar la del deposito.
                If 2017 <= infoClaves.EjercicioDepos AndAlso infoClaves.EjercicioDepos <= 2024 Then
                    If infoClaves.EjercicioDepos <= Constantes.EjercicioAplicacion Then
                        ejercicioMetadatos = infoClaves.EjercicioDepos
                    Else
                        ejercicioMetadatos = Constantes.EjercicioAplicacion
                    End If
                End If

            ElseIf 2016 <= ejercicioMetadatos AndAlso infoClaves.TipoCuestionario.ToUpper = "CONSOLIDADO" Then
                ' En deposito consolidado las metadata son las del ejercicio del deposito

                If 2016 <= infoClaves.EjercicioDepos Then
                    If infoClaves.EjercicioDepos <= Constantes.EjercicioAplicacion Then
                        ejercicioMetadatos = infoClaves.EjercicioDepos
                    Else
                        ejercicioMetadatos = Constantes.EjercicioAplicacion
                    End If
                End If
            End If
        End If

        Return XMLDoc

    End Function

#Region "Interpretación Info-Claves"

    ''' <summary>
    ''' 'Carga el depósito en el FormulsGlob
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>La diferencia con CargaCuestionarioEnFormulsGlob es que el XML se trata como informacion de claves ConsultarXML()
    ''' y este es el XML extraido del XBRL por GestorXBRL.Traductor.ObtenerD2()</remarks>
    Public Shared Function CargaCuestionarioEnCache(infoClaves As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2,
                                                    ejercicioMetadatos As Integer,
                                                    xmlFusion As XmlDocument,
                                                    ByVal FormulsGlob As FormulsGlob) As Interfaz.InfoCuest

        Dim infoCuest As New Interfaz.InfoCuest
        infoCuest.CIF = infoClaves.CIF
        infoCuest.COD_EJERCICIO_DEPOSITO = infoClaves.EjercicioDepos
        infoCuest.COD_EJERCICIO_METADATOS = ejercicioMetadatos
        infoCuest.COD_ID_EMPRESA = "0"
        ' Plan 2007 and type "CBB" are the same constants that LeeDepositoXBRL passes to
        ' ObtenerD2.
        infoCuest.COD_PLAN_CONTABLE = 2007
        infoCuest.COD_TIPO_CUESTIONARIO = "CBB"
        infoCuest.COD_TRIMESTRE = 0
        infoCuest.DESCRIPCION = infoClaves.Descripcion
        infoCuest.MEMORIA_NORMALIZADA = infoClaves.MemoriaNormalizada
        infoCuest.RAZON_SOCIAL = infoClaves.RazonSocial

        infoCuest.COD_SUBTIPO_CUESTIONARIO = Comunes.DataSets.SubtipoCuest.NombreCorto(Comunes.DataSets.SubtipoCuest.Parse(infoClaves.TipoCuestionario))

        ' La claveVersion solo esta contemplada para la versión 3.0
        infoCuest.CLAVE_VERSION = UtilesClaveVersion.CalculaClaveVersion(xmlFusion)

        ' CalculaClaveVersionNoD2 only handles metadata years 2020 and 2021. For other years
        ' CLAVE_VERSION stays Nothing.
        If infoCuest.CLAVE_VERSION Is Nothing Then
            ' Podrían ser los 3 casos de fechas erróneas que se sueltan, y para esto no tendría sentido calculava ClaveVersion
            infoCuest.CLAVE_VERSION = CalculaClaveVersionNoD2(xmlFusion, infoCuest.COD_EJERCICIO_METADATOS)
        End If

        ' The cache is loaded first. The FormulValor set below is then looked up for this same
        ' infoCuest.
        FormulsGlob.CargaCuestionario(infoCuest, xmlFusion)

        Dim fv As FormulValor = FormulsGlob.DameFormulValor(infoCuest)
        ' For deposit year 2023 this gives EJER 2023, D_EJERANT 2022 and D_EJERANT2 2021.
        fv.GetCamp("EJER").ValStr = infoClaves.EjercicioDepos
        fv.GetCamp("D_EJERANT").ValStr = infoClaves.EjercicioDepos - 1
        fv.GetCamp("D_EJERANT2").ValStr = infoClaves.EjercicioDepos - 2

        Return infoCuest

    End Function

#End Region

    ''' <summary>
    ''' Crea un DataSet_D2 a partir de un depósito. No se leen las claves del depósito
    ''' </summary>
    ''' <param name="fv"></param>
    ''' <param name="idCuest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function CreaXmlDocument(fv As FormulValor, idCuest As Interfaz.InfoCuest) As XmlDocument

        Dim xmlDoc As XmlDocument
        Dim infoClaves As New Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2

        infoClaves.CIF = idCuest.CIF
        infoClaves.RazonSocial = idCuest.RAZON_SOCIAL
        infoClaves.Descripcion = idCuest.DESCRIPCION

        ' Traducimos el subTipo al formato Del XML
        Select Case idCuest.COD_SUBTIPO_CUESTIONARIO
            ' A subtype code not listed here leaves TipoCuestionario at its default.
            Case "N"
                infoClaves.TipoCuestionario = "Normal"
            Case "R"
                infoClaves.TipoCuestionario = "Abreviado"
            Case "P"
                infoClaves.TipoCuestionario = "Pymes"
            Case "M"
                infoClaves.TipoCuestionario = "Mixto"
            Case "C"
                infoClaves.TipoCuestionario = "Consolidado"
            Case "CESEF"
                infoClaves.TipoCuestionario = "ConsolidadoESEF"
        End Select

        infoClaves.IdiomaCuestionario = "Castellano"

        infoClaves.MemoriaNormalizada = idCuest.MEMORIA_NORMALIZADA
        infoClaves.EjercicioDepos = idCuest.COD_EJERCICIO_DEPOSITO

        infoClaves.Claves = New Dictionary(Of String, String)

        Dim ListClave As New Dictionary(Of String, String)
        ListClave = UtilesClaves.DameListaClavesSinC(fv)
        infoClaves.Claves = ListClave
        Dim xmlDocEsp As New XmlDocument

        xmlDoc = GenerarXML(infoClaves, True, False)

        Return xmlDoc

    End Function

#Region "Claves cachedas con el cuestionario gobal específicas del depósito"

    ''' <summary>
    ''' Devuelve la Clave_Versión de un XML. 
    ''' También nos permite recuperar otros parametros como Version_Metadatos
    ''' </summary>
    ''' <param name="RutaDepositoZip"></param>
    ''' <param name="vm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculaClaveVersion(RutaDepositoZip As String, ByRef vm As String) As String
        ' The stream is closed in Finally on both success and failure, and any error is wrapped as
        ' "Error leyendo ClaveVersión".
        Dim strmZIPOrigen As Stream = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
        Dim clave_version As String
        Try

            Dim ficheroXML() As Byte = Nothing
            ficheroXML = MemoryZip.DesComprimeFichero("DEPOSITO.XML", strmZIPOrigen)

            If ficheroXML Is Nothing Then
                Throw New System.Exception("Estructura del depósito incorrecta")
            Else

                clave_version = CalculaClaveVersion(ficheroXML, vm)
            End If

        Catch ex As Exception
            Throw New System.Exception("Error leyendo ClaveVersión", ex)
        Finally
            strmZIPOrigen.Close()
        End Try

        Return clave_version
    End Function

    ''' <summary>
    ''' Devuelve la Clave_Versión de un XML. 
    ''' También nos permite recuperar otros parametros como Version_Metadatos
    ''' </summary>
    ''' <param name="ficheroXML"></param>
    ''' <param name="vm">Version_Metadatos</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculaClaveVersion(ficheroXML As Byte(), ByRef vm As String) As String
        Dim XMLDoc As XmlDocument = LeeDepositoXML(ficheroXML)

        Return CalculaClaveVersion(XMLDoc, vm)
    End Function

    ''' <summary>
    ''' Devuelve la Clave_Versión de un XML. 
    ''' También nos permite recuperar otros parametros como Version_Metadatos
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculaClaveVersion(xmlDoc As XmlDocument, ByRef vm As String) As String

        ' Recupera los datos del depósito que vamos a procesar
        Dim infoClaves As InfoClavesD2 = ConsultarXML(xmlDoc, True, False, False, False, False, False)

        ' Each key gets a "C" prefix, so code 8081220 becomes variable C8081220, the name the
        ' FormulValor overload reads.
        Dim FV As FormulValor = New FormulValor(New Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania)

        For Each elto As KeyValuePair(Of String, String) In infoClaves.Claves

            Dim clave = New ValorCampExpr(elto.Value)
            clave.Nom = "C" & elto.Key
            FV.AddVar(clave)

        Next

        Return CalculaClaveVersion(FV, vm)

    End Function

    ''' <summary>
    ''' Devuelve la Clave_Versión de un XML. 
    ''' También nos permite recuperar otros parametros como Version_Metadatos
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Calcula ClaveVersion v3 a partir de las claves de xml sin clave o modelo cerrable o agrupables </remarks>
    Public Shared Function CalculaClaveVersion(fv As FormulValor, ByRef vm As String) As String

        ' Without a print version there is no version key. vm is left exactly as the caller passed
        ' it.
        Dim versionImpresion = DameClave(fv, "C8081220")
        If String.IsNullOrEmpty(versionImpresion) Then
            Return String.Empty
        End If

        ' The hash input is "name-value;" for each code, in the order DameCodigosHashClaveVersion
        ' returns them, for example "C1101-05.03.2015;C11019-;". Changing the order, separators or
        ' date format changes every computed version key.
        Dim baseHash As New System.Text.StringBuilder

        For Each nomClave As String In CodigoClave.DameCodigosHashClaveVersion
            baseHash.Append(nomClave + "-")

            Select Case nomClave

                Case "C1101"
                    baseHash.Append(CalculaCampoFecha(fv, "C11013", "C11012", "C11011") + ";")
                Case "C11019"
                    baseHash.Append(CalculaCampoFecha(fv, "C110139", "C110129", "C110119") + ";")
                Case "C1102"
                    baseHash.Append(CalculaCampoFecha(fv, "C11023", "C11022", "C11021") + ";")
                Case "C11029"
                    baseHash.Append(CalculaCampoFecha(fv, "C110239", "C110229", "C110219") + ";")
                Case Else
                    ' DameClave gives Nothing for an absent key, and Nothing + ";" yields ";". An
                    ' absent key and an empty key therefore add the same text to the hash.
                    baseHash.Append(DameClave(fv, nomClave) + ";")

            End Select

        Next

        ' vm is only set for a D2 deposit. In every other case vm keeps its incoming value and an
        ' empty string is returned.
        Dim claveVer As New ClaveVersion(versionImpresion, baseHash.ToString)
        If claveVer.DepositoD2 Then
            vm = claveVer.Datos.VersionMetadatos
            Return claveVer.Json
        Else
            Return String.Empty
        End If


    End Function

    ''' <summary>
    ''' Example file name: "3.0.dep.zip.version". Nothing is written when the version key is empty
    ''' or whitespace, and an existing file is overwritten.
    ''' </summary>
    Public Shared Sub GeneraFicheroVersion(nombreDepositoZip As String, RutaDestinoImagenes As String, fv As FormulValor)
        Dim versionMetadatos As String = String.Empty
        Dim claveVer As String = Utiles.CalculaClaveVersion(fv, versionMetadatos)
        If String.IsNullOrWhiteSpace(claveVer) = False Then
            Dim nombreFicheroVersion As String = versionMetadatos + "." + nombreDepositoZip + ".version"
            Dim pathFicheroVersion As String = Path.Combine(RutaDestinoImagenes, nombreFicheroVersion)
            My.Computer.FileSystem.WriteAllText(pathFicheroVersion, claveVer, False)
        End If
    End Sub

    ''' <summary>
    ''' Devuelve el contenido de una clave a partir del FormulValor
    ''' </summary>
    ''' <param name="fv"></param>
    ''' <param name="clave"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DameClave(fv As FormulValor, clave As String) As String

        Dim campClave As IValorCampExpr = fv.GetCamp(clave)

        If campClave IsNot Nothing Then
            Return campClave.ValStr
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' An absent key is ignored without error.
    ''' </summary>
    Private Shared Sub ModificaClave(fv As FormulValor, clave As String, valor As String)

        Dim campClave As IValorCampExpr = fv.GetCamp(clave)
        If campClave IsNot Nothing Then
            campClave.ValStr = valor
        End If

    End Sub

    ''' <summary>
    ''' This emits the same four date entries, in the same format, as the date cases in
    ''' CalculaClaveVersion.
    ''' </summary>
    Public Shared Sub AñadeCamposFecha(fv As FormulValor, baseHash As System.Text.StringBuilder)

        Dim claveFecha As String
        Dim valorFecha As String

        claveFecha = "C1101"
        valorFecha = CalculaCampoFecha(fv, "C11013", "C11012", "C11011")
        baseHash.Append(claveFecha + "-")
        baseHash.Append(valorFecha + ";")

        claveFecha = "C11019"
        valorFecha = CalculaCampoFecha(fv, "C110139", "C110129", "C110119")
        baseHash.Append(claveFecha + "-")
        baseHash.Append(valorFecha + ";")

        claveFecha = "C1102"
        valorFecha = CalculaCampoFecha(fv, "C11023", "C11022", "C11021")
        baseHash.Append(claveFecha + "-")
        baseHash.Append(valorFecha + ";")

        claveFecha = "C11029"
        valorFecha = CalculaCampoFecha(fv, "C110239", "C110229", "C110219")
        baseHash.Append(claveFecha + "-")
        baseHash.Append(valorFecha + ";")

    End Sub

    ''' <summary>
    ''' Devuelve el campo de fecha a partir de las claves de día, mes y año. Ejemplo: 05.03.2015
    ''' </summary>
    ''' <param name="fv"></param>
    ''' <param name="CodigoClaveDia"></param>
    ''' <param name="CodigoClaveMes"></param>
    ''' <param name="CodigoClaveAno"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculaCampoFecha(fv As FormulValor, CodigoClaveDia As String, CodigoClaveMes As String, CodigoClaveAno As String) As String
        ' CodigoClaveDia    -> C11013
        ' CodigoClaveMes    -> C11012
        ' CodigoClaveAno    -> C11011
        Dim campoFecha As String
        Dim dia As String = DameClave(fv, CodigoClaveDia)
        Dim mes As String = DameClave(fv, CodigoClaveMes)
        Dim ano As String = DameClave(fv, CodigoClaveAno)

        ' Under VB string comparison Nothing equals String.Empty, so a missing day, month or year
        ' key leaves the whole date empty.
        If dia <> String.Empty AndAlso
           mes <> String.Empty AndAlso
           ano <> String.Empty Then

            ' Controlar años inferiores al 2000
            If CInt(ano) < 2000 Then
                ' Any year below 2000 gets 2000 added, so "15" becomes 2015. CInt throws on a year
                ' that is not numeric.
                ano = CInt(ano) + 2000
            End If

            ' Day and month are padded to two digits but the year is not: 5, 3, 15 gives
            ' "05.03.2015".
            campoFecha = String.Concat(dia.PadLeft(2, "0"), ".", mes.PadLeft(2, "0"), ".", ano)
        Else
            campoFecha = String.Empty
        End If

        Return campoFecha
    End Function

    Private Shared Function EsFomrularioCESEF(ficheroXML As Byte()) As Boolean
        Dim XMLDoc As XmlDocument = LeeDepositoXML(ficheroXML)

        ' En primer lugar recupera información de las claves contenidas en el XML (sin claves para ganar rendimiento) ya que
        ' de ellas depende la versión del XBRL a usar.
        Dim infoClaves As InfoClavesD2 = ConsultarXML(XMLDoc, False, False, False, False, False, False)

        ' When there is no match, the function ends without a Return and so gives False.
        If infoClaves.TipoCuestionario.ToUpper = BradeTo.D2.Comunes.DataSets.SubtipoCuest.NombreLargo(BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadaESEF).ToUpper Then
            Return True
        End If

    End Function

    Private Shared Function CalculaClaveVersionNoD2(doc As XmlDocument, ejercicioMetadatos As Integer) As ClaveVersion
        Dim clave As ClaveVersion = Nothing
        Dim versionMetadatos As String

        If ejercicioMetadatos = 2020 Then

            Dim clave_2020 As String = "C8220000"
            ' "C8220000" becomes Codigo=8220000 once the C is stripped.
            Dim xpath As String = String.Format("/Esquema/Claves/Clave[Codigo={0}]", clave_2020.Replace("C", ""))
            Dim nodoClave2020 As XmlNode = doc.SelectSingleNode(xpath)
            ' For 2020 the metadata version depends only on whether key 8220000 is present: 1.1
            ' when absent, 2.0 when present.
            If nodoClave2020 Is Nothing Then
                versionMetadatos = "1.1"
            Else
                versionMetadatos = "2.0"
            End If

            ' The version key built here has an empty print version and an empty hash base. Only
            ' VersionMetadatos is filled.
            clave = New ClaveVersion("", "")
            Dim datosClave As New ClaveVersion.DatosClaveVersion
            clave.Datos = datosClave
            clave.Datos.VersionMetadatos = versionMetadatos

        ElseIf ejercicioMetadatos = 2021 Then
            versionMetadatos = "3.0"

            clave = New ClaveVersion("", "")
            Dim datosClave As New ClaveVersion.DatosClaveVersion
            clave.Datos = datosClave
            clave.Datos.VersionMetadatos = versionMetadatos

        End If
        Return clave
    End Function

#End Region

End Class
