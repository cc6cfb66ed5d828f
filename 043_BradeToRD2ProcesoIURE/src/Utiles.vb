' Turns a deposit archive (a ZIP path, a ZIP stream, or an already parsed XmlDocument) into a
' questionnaire registered in a shared FormulsGlob cache. The archive path extracts the
' "formulario.XML" entry, parses it, and reads its key data with ConsultarXML. It then checks that
' a metadata folder exists for the form's metadata year, builds an InfoCuest and loads it into the
' cache with its year fields set. DameInfoClaves follows the same extraction path but returns only
' the key data. Validacion loads a deposit, runs the rule tests through the depuration manager
' singleton, and renders the failed mandatory and recommended rules as pipe-separated lines.
Imports System.IO
Imports System.Xml

Imports Galvelor.AlviLia
Imports Galvelor.GARRATRA.Zip

Imports BradeTo.D2.Depuracion.Interfaz
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura
Imports BradeTo.D2.Utiles


Imports BradeTo.RD2

Imports Bradeto.IURE.Utiles
Imports Bradeto.IURE.Comunes.DataSets.Persistencia
Imports Bradeto.IURE.Depuracion.Formularios.Cache
Imports Bradeto.IURE.Depuracion.Formularios.GestorDepuracion
Imports Bradeto.IURE.Depuracion.Formularios.GestorVisualizacion

''' <summary>
''' Holds only Shared helpers and no state of its own; every loaded questionnaire lives in the
''' FormulsGlob the caller passes in.
''' </summary>
Public Class Utiles

    '------------------------------------------------------------------------------------
    ' Acceso a datos
    Public Shared Function CargaCuestionario(ByVal ficheroZIP As String, _
                                           ByRef estructuraCorrecta As Boolean, _
                                           ByRef XML_Fusionado As String, _
                                           ByVal mFormulsGlob As FormulsGlob) As InfoCuest
        ' The flag is reset before extraction so the caller never sees a stale True from an
        ' earlier call if extraction fails.
        estructuraCorrecta = False
        Dim RetVal As InfoCuest 'Result

        Dim FicheroXML As Byte() = Nothing

        Descomprime(ficheroZIP, FicheroXML, estructuraCorrecta)

        ' This overload reports a bad archive through the flag and returns Nothing instead of
        ' throwing, and Validacion.Valida depends on that; XML_Fusionado is then left unchanged.
        If estructuraCorrecta Then
            RetVal = CargaCuestionarioEnFormulsGlob(FicheroXML, mFormulsGlob, XML_Fusionado)
        Else
            RetVal = Nothing
        End If

        Return RetVal
    End Function
    ''' <summary>
    ''' Throwing variant for a file path: a bad structure raises an exception, and because Nothing
    ''' is passed for the fused XML, the serialized document is discarded.
    ''' </summary>
    Public Shared Function CargaCuestionario(ByVal ficheroZIP As String, _
                                             ByVal mFormulsGlob As FormulsGlob) As InfoCuest
        Dim RetVal As InfoCuest 'Result

        Dim estructuraCorrecta As Boolean

        Dim FicheroXML As Byte() = Nothing

        Descomprime(ficheroZIP, FicheroXML, estructuraCorrecta)

        If estructuraCorrecta Then
            RetVal = CargaCuestionarioEnFormulsGlob(FicheroXML, mFormulsGlob, Nothing)
        Else
            Throw New Exception("Estructura del depósito incorrecta")
        End If

        Return RetVal
    End Function
    ''' <summary>
    ''' Same as the path overload but reads from a caller-supplied stream, so no file is opened
    ''' here.
    ''' </summary>
    Public Shared Function CargaCuestionario(ByVal ficheroZIP As Stream, _
                                           ByVal mFormulsGlob As FormulsGlob) As InfoCuest
        Dim RetVal As InfoCuest 'Result

        Dim estructuraCorrecta As Boolean

        Dim FicheroXML As Byte() = Nothing

        Descomprime(ficheroZIP, FicheroXML, estructuraCorrecta)


        If estructuraCorrecta Then
            RetVal = CargaCuestionarioEnFormulsGlob(FicheroXML, mFormulsGlob, Nothing)
        Else
            Throw New Exception("Estructura del depósito incorrecta")
        End If

        Return RetVal
    End Function
    Public Shared Function CargaCuestionario(ByVal xmlDoc As XmlDocument, _
                                             ByVal mFormulsGlob As FormulsGlob) As InfoCuest
        Dim RetVal As InfoCuest
        ' No extraction and no structure check happen here; the document goes straight to key
        ' reading, the metadata-year check and the cache load.
        RetVal = CargaCuestionarioEnFormulsGlob(xmlDoc, mFormulsGlob)
        Return RetVal
    End Function

    '==========================================================
    Private Shared Sub Descomprime(ByVal ficheroZIP As String, _
                                   ByRef ficheroXML As Byte(), _
                                   ByRef estructuraCorrecta As Boolean)
        ' The file is opened read-only, and the Using block closes it even when Descomprime
        ' rethrows.
        Using zipStream As Stream = New FileStream(ficheroZIP, FileMode.Open, FileAccess.Read)
            Descomprime(zipStream, ficheroXML, estructuraCorrecta)
        End Using

    End Sub
    Private Shared Sub Descomprime(ByVal strmZIPOrigen As Stream, _
                                   ByRef ficheroXML As Byte(), _
                                   ByRef estructuraCorrecta As Boolean)
        Try
            ' Only the entry named "formulario.XML" is read; a Nothing result marks the structure
            ' incorrect without raising an exception.
            ficheroXML = MemoryZip.DesComprimeFichero("formulario.XML", strmZIPOrigen)

            If ficheroXML IsNot Nothing Then
                estructuraCorrecta = True
            Else
                estructuraCorrecta = False
            End If
        Catch ex As Exception
            ' The flag is cleared before rethrowing, so a caller that catches the exception still
            ' holds False in its ByRef variable.
            estructuraCorrecta = False 'Estructura incorrecta
            Throw
        End Try
    End Sub
    '==========================================================

    Private Shared Function CargaCuestionarioEnFormulsGlob(ByVal ficheroXML As Byte(), _
                                                           ByVal FormulsGlob As Bradeto.IURE.Depuracion.Formularios.Cache.FormulsGlob, _
                                                           ByRef FusionXMLXBRL As String) As InfoCuest

        Dim XMLDoc As XmlDocument = Bradeto.RD2.ProcesoIURE.Utiles.LeeDepositoXML(ficheroXML)

        ' The whole parsed document is serialized back through the ByRef parameter before the
        ' cache load, so the caller gets it even if the later steps throw.
        FusionXMLXBRL = XMLDoc.InnerXml

        Return CargaCuestionarioEnFormulsGlob(XMLDoc, FormulsGlob)

    End Function
    Private Shared Function CargaCuestionarioEnFormulsGlob(ByVal XMLDoc As XmlDocument, _
                                          ByVal FormulsGlob As Bradeto.IURE.Depuracion.Formularios.Cache.FormulsGlob) As InfoCuest
        ' False is the same conClaves argument that DameInfoClaves exposes, so key data is read
        ' here without the keys themselves.
        Dim InfoClaves As InfoFormulario = ConsultarXML(XMLDoc, False) 'Encapsula Cif,Razon Soc,Codigos y Claves

        ' The year is not replaced by another one; it is returned unchanged only when its metadata
        ' folder exists, otherwise an exception stops the load before anything reaches the cache.
        Dim ejerMetadatos As Integer = ObtenerUltimoEjercicioMetadatos(InfoClaves.EjercicioMetadatos)
        'Devuelve el ejercicio de metadatos exacto.
        '(Si no existe, lanza excepción)

        Return CargaCuestionarioEnCache(InfoClaves, ejerMetadatos, XMLDoc, FormulsGlob)
    End Function

#Region "ParaIURE"

    Private Shared Function ObtenerUltimoEjercicioMetadatos(ByVal ejercicioMetadatos As Integer) As Integer


        Dim RutaRetVal As String = Bradeto.IURE.Utiles.Ficheros.DameRutaMetadatos(ejercicioMetadatos)

        Dim RetVal As Integer

        ' Only the folder's existence is checked, not its contents.
        If Directory.Exists(RutaRetVal) Then
            RetVal = ejercicioMetadatos
        Else
            Throw New Exception("El EjercicioMetadatos del formulario es " & ejercicioMetadatos & _
                                ". No existen metadatos para tratar este ejercicio.")
        End If

        Return RetVal

    End Function
    ''' <summary>
    ''' Serializes a document to bytes through an in-memory stream, the inverse of LeeDepositoXML.
    ''' </summary>
    Private Shared Function GrabaDepositoXML(ByVal FicheroXML As XmlDocument) As Byte()

        Dim strmXML As New MemoryStream
        FicheroXML.Save(strmXML)

        Return strmXML.ToArray

    End Function
    Private Shared Function LeeDepositoXML(ByVal FicheroXML As Byte()) As XmlDocument

        Dim XMLSal As New XmlDocument()
        ' The bytes are wrapped without copying into a new stream, and the stream is closed once
        ' Load has consumed it.
        Dim memstreamXML As MemoryStream = New MemoryStream(FicheroXML)
        XMLSal.Load(memstreamXML)
        memstreamXML.Close()
        Return XMLSal
    End Function
    Private Shared Function CargaCuestionarioEnCache(ByVal infoClaves As InfoFormulario, _
                                                     ByVal ejercicioMetadatos As Integer, _
                                                     ByVal xmlDoc As XmlDocument, _
                                                     ByVal FormulsGlob As FormulsGlob) As InfoCuest

        Dim InfoCuest As InfoCuest

        InfoCuest = New InfoCuest

        InfoCuest.CIF = infoClaves.CIF
        InfoCuest.COD_EJERCICIO_DEPOSITO = infoClaves.Ejercicio
        InfoCuest.COD_EJERCICIO_METADATOS = ejercicioMetadatos
        ' Company id "0", accounting plan 2007, trimester 0 and an unnormalized memory are fixed
        ' values here, not taken from the deposit.
        InfoCuest.COD_ID_EMPRESA = "0"
        InfoCuest.COD_PLAN_CONTABLE = 2007
        InfoCuest.COD_TIPO_CUESTIONARIO = infoClaves.TipoCuestionario
        InfoCuest.COD_TRIMESTRE = 0
        InfoCuest.DESCRIPCION = infoClaves.Descripcion
        InfoCuest.MEMORIA_NORMALIZADA = False 'Depreciado
        InfoCuest.RAZON_SOCIAL = infoClaves.RazonSocial
        InfoCuest.COD_SUBTIPO_CUESTIONARIO = infoClaves.SubtipoCuestionario

        ' The questionnaire must be registered in the cache first, because DameFormulValor below
        ' looks up its form values by this InfoCuest.
        FormulsGlob.CargaCuestionario(InfoCuest, xmlDoc)


        Dim fv As FormulValor = FormulsGlob.DameFormulValor(InfoCuest)

        ' The deposit year and the two years before it are written into the form; with Ejercicio
        ' 2020, EJER gets "2020", D_EJERANT "2019" and D_EJERANT2 "2018". GetCamp's result is used
        ' directly, so the form must define these three fields.
        fv.GetCamp("EJER").ValStr = infoClaves.Ejercicio
        fv.GetCamp("D_EJERANT").ValStr = infoClaves.Ejercicio - 1
        fv.GetCamp("D_EJERANT2").ValStr = infoClaves.Ejercicio - 2


        Return InfoCuest

    End Function


#End Region

    ''' <summary>
    ''' Works in the opposite direction from loading: it rebuilds an InfoFormulario from the cached
    ''' questionnaire identity and its form values, then generates the XML deposit document through
    ''' Persistencia.GenerarXML with the flags True, False.
    ''' </summary>
    Friend Shared Function CreaXmlDocument(ByVal fv As FormulValor, _
                                           ByVal idCuest As InfoCuest) As XmlDocument

        Dim InfoFormularioAActualizar As InfoFormulario

        InfoFormularioAActualizar = New InfoFormulario

        With InfoFormularioAActualizar
            .CIF = idCuest.CIF
            .RazonSocial = idCuest.RAZON_SOCIAL
            .Descripcion = idCuest.DESCRIPCION
            .TipoCuestionario = idCuest.COD_TIPO_CUESTIONARIO
            .SubtipoCuestionario = idCuest.COD_SUBTIPO_CUESTIONARIO
            ' Language and version are not stored in InfoCuest, so fixed values ("Castellano" and
            ' an empty version) are used.
            .IdiomaCuestionario = "Castellano"
            .Ejercicio = idCuest.COD_EJERCICIO_DEPOSITO
            .EjercicioMetadatos = idCuest.COD_EJERCICIO_METADATOS
            .Version = ""
            .Claves = New Dictionary(Of String, String)

            Dim dicClaves As New Dictionary(Of String, String)
            ' The keys come from the current form values, so edits made in the cache end up in the
            ' generated XML.
            dicClaves = UtilesClaves.DameListaClavesSinC(fv)
            .Claves = dicClaves

        End With

        Dim xmlDoc As XmlDocument

        xmlDoc = Bradeto.IURE.Comunes.DataSets.Persistencia.GenerarXML(InfoFormularioAActualizar, True, False)

        Return xmlDoc

    End Function

    '======================================================================================
    Public Shared Function DameInfoClaves(ByVal RutaDepositoZip As String, _
                                          ByVal conClaves As Boolean) As Bradeto.IURE.Comunes.DataSets.Persistencia.InfoFormulario

        Try

            ' The Using block closes the file even though the result is returned from inside it.
            Using zipStream As Stream = New FileStream(RutaDepositoZip, FileMode.Open, FileAccess.Read)
                Return DameInfoClaves(zipStream, conClaves)
            End Using

        Catch ex As Exception

            ' Any failure, including the bad-structure exception from the stream overload, is
            ' rewrapped with the file path and keeps the original as the inner exception.
            Throw New Exception("Error accediendo al fichero " & RutaDepositoZip, ex)
        End Try
    End Function

    Public Shared Function DameInfoClaves(ByVal strmZIPOrigen As Stream, _
                                          ByVal conClaves As Boolean) As Bradeto.IURE.Comunes.DataSets.Persistencia.InfoFormulario

        Dim estructuraCorrecta As Boolean = False
        Dim FicheroXML As Byte() = Nothing

        Descomprime(strmZIPOrigen, FicheroXML, estructuraCorrecta)

        If estructuraCorrecta Then
            ' Unlike CargaCuestionario, nothing is loaded into a cache and no metadata year is
            ' checked; only the parsed key data is returned.
            Return ConsultarXML(LeeDepositoXML(FicheroXML), conClaves)
        Else
            Throw New Exception("Estructura del depósito incorrecta")
        End If

    End Function

End Class 'Utiles


''' <summary>
''' Wraps one FormulsGlob cache so that deposits loaded for validation and the rule tests run on
''' them use the same cached form values.
''' </summary>
Friend Class Validacion
    Private mFormulsGlob As FormulsGlob

    Friend Sub New(ByVal mFormulsGlob As FormulsGlob)
        Me.mFormulsGlob = mFormulsGlob
    End Sub
    Friend Sub Valida(ByVal RutaDepositoZip As String, _
                      ByRef Estructura As Boolean, _
                      ByRef ClaveLetras As String, _
               ByRef ReglasObligatorias As String, _
               ByRef ReglasRecomendadas As String, _
               ByRef DepositoXML As String)

        Dim EstructuraCorrecta As Boolean
        Dim idInstCuest As InfoCuest
        ' The non-throwing overload is used so that a bad archive comes back as a flag;
        ' DepositoXML receives the document's serialized XML on success.
        idInstCuest = Bradeto.RD2.ProcesoIURE.Utiles.CargaCuestionario(RutaDepositoZip, EstructuraCorrecta, DepositoXML, mFormulsGlob)

        If EstructuraCorrecta Then

            Estructura = True
            ' On success the letter key is returned empty; only the rule outputs are filled in.
            ClaveLetras = ""
            EjecutaTest(idInstCuest, ReglasObligatorias, ReglasRecomendadas)

        Else

            ' All outputs except ClaveLetras are cleared, and ClaveLetras keeps whatever value the
            ' caller passed in.
            Estructura = False
            ReglasObligatorias = ""
            ReglasRecomendadas = ""
            DepositoXML = ""

        End If

    End Sub

    '================================================================================================================
    '================================================================================================================
    Private Function ClaveDeLetras(ByVal idInstCuest As InfoCuest) As String

        ' Joins the value of field C8081010 (empty if the form lacks it) and the letter key
        ' computed from the form values and deposit year with "|"; for example, "X" and "Y" give
        ' "X|Y".
        Dim fv As Galvelor.AlviLia.FormulValor

        fv = mFormulsGlob.DameFormulValor(idInstCuest)

        Dim ClavesMonetarios As String

        If fv.GetCamp("C8081010") IsNot Nothing Then
            ClavesMonetarios = fv.GetCamp("C8081010").ValStr
        Else
            ClavesMonetarios = ""
        End If

        Dim ClavesLetras As String = ClaveLetras.CalculaClaveDeLetras(fv, idInstCuest.COD_EJERCICIO_DEPOSITO)

        Return ClavesMonetarios + "|" + ClavesLetras

    End Function

    Private Sub EjecutaTest(ByVal idInstCuest As InfoCuest, _
                            ByRef ReglasObligatorias As String, _
                            ByRef ReglasRecomendadas As String)
        ' The rules must be run for this questionnaire before DameResultadosTest can return its
        ' results, so the order of these two calls matters.
        singletonGestorDepuracion.Instancia.PasarReglasCuestionario(idInstCuest, True, Nothing, False)

        Dim dsResultadoTest As DSTResultadoTest = singletonGestorDepuracion.Instancia.DameResultadosTest(idInstCuest, False, New List(Of String))

        ReglasObligatorias = TrataReglasObligatorias(idInstCuest.COD_SUBTIPO_CUESTIONARIO, dsResultadoTest)

        ReglasRecomendadas = TrataReglasRecomendadas(idInstCuest.COD_SUBTIPO_CUESTIONARIO, dsResultadoTest)

    End Sub
    ''' <summary>
    ''' Keeps only rule sets whose ES_OBLIGATORIO converts to False and that have at least one
    ''' broken rule; within them, only relations with COD_RESULTADO_TEST = 1 produce a line ending
    ''' in CRLF. It returns "" when nothing qualifies.
    ''' </summary>
    Private Shared Function TrataReglasRecomendadas(ByVal SubtipoCuestionario As String, _
                                                    ByVal dsResultadoTest As DSTResultadoTest) As String
        Dim RetVal As String = ""
        For Each ResultadoConjuntos As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS
            'E|Regla|Texto|N_error|Valor

            If (Not Convert.ToBoolean(ResultadoConjuntos.ES_OBLIGATORIO) AndAlso ResultadoConjuntos.REGLAS_INCUMPLIDAS > 0) Then
                For Each RegRel As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow In ResultadoConjuntos.GetGTC_TP_RESULTADO_REGRELSRows()

                    If (RegRel.COD_RESULTADO_TEST = 1) Then
                        RetVal = RetVal & TransformaATexto(SubtipoCuestionario, RegRel) & vbCrLf
                    End If
                Next RegRel
            End If

        Next


        Return RetVal
    End Function
    ''' <summary>
    ''' Mirror of TrataReglasRecomendadas that selects the sets whose ES_OBLIGATORIO converts to
    ''' True, with the same filter on COD_RESULTADO_TEST and the same line format.
    ''' </summary>
    Private Shared Function TrataReglasObligatorias(ByVal SubtipoCuestionario As String, _
                                                    ByVal dsResultadoTest As DSTResultadoTest) As String
        Dim RetVal As String = ""
        For Each ResultadoConjuntos As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS
            'E|Regla|Texto|N_error|Valor

            If (Convert.ToBoolean(ResultadoConjuntos.ES_OBLIGATORIO) AndAlso ResultadoConjuntos.REGLAS_INCUMPLIDAS > 0) Then
                For Each RegRel As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow In ResultadoConjuntos.GetGTC_TP_RESULTADO_REGRELSRows()

                    If (RegRel.COD_RESULTADO_TEST = 1) Then
                        RetVal = RetVal & TransformaATexto(SubtipoCuestionario, RegRel) & vbCrLf
                    End If
                Next RegRel
            End If

        Next


        Return RetVal
    End Function
    Private Shared Function TransformaATexto(ByVal SubtipoCuestionario As String, _
                                             ByVal fila As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow) As String
        ' The subtype is prefixed with no separator before "E"; subtype "N", code "R1" and
        ' description "Texto" give "NE|R1|Texto|".
        Dim RetVal As String = SubtipoCuestionario
        Dim Texto As String
        If fila.IsDESC_REGLARELACIONNull Then
            ' A null description becomes a single space, so the field between the pipes is never
            ' empty.
            Texto = " "
        Else
            Texto = fila.DESC_REGLARELACION
        End If
        RetVal = RetVal & "E|" & fila.COD_REGLARELACION & "|" & Texto & "|"
        Return RetVal
    End Function

End Class
