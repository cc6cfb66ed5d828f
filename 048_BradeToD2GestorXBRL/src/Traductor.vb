' Converts between XBRL financial-statement instances and D2 key documents, and works out which
' taxonomy year an instance belongs to. Both import methods follow the same path: resolve the
' metadata folder for the metadata year, load the instance's questionnaire type through an
' Importador, reject instances with an unknown type or non-euro units, map the subtype code, fetch
' the key configuration, and build a key dictionary that GenerarXML turns into a D2 document. The
' replicable variant receives several dictionaries and writes one extra document for each
' dictionary after the first. GuardarXBRL works in the other direction: it reads a D2 document
' back and passes its keys to an Exportador. DameAñoTaxonomia takes the first taxonomy URI of an
' instance and maps it, together with a deposit year, to a year or to -1.
Imports BradeTo.D2.Utiles

Imports System.Xml

''' <summary>
''' The class keeps no instance state, only constants. Each public method creates its own Importador
''' or Exportador, so calls do not affect one another.
''' </summary>
Public Class Traductor


    ''' <summary>
    ''' Subtype codes reported by the questionnaire info. Apart from CCBB, each base code has a "+M"
    ''' variant, and the import methods map both codes of a pair to the same subtype.
    ''' </summary>
    Friend Const CCBB As String = "CBB"
Friend Const CABREVIADO As String = "R"
Friend Const CABREVIADO_MEMORIA As String = "R+M"
Friend Const CNORMAL As String = "N"
Friend Const CNORMAL_MEMORIA As String = "N+M"
Friend Const CPYMES As String = "P"
Friend Const CPYMES_MEMORIA As String = "P+M"
Friend Const CMIXTO As String = "M"
Friend Const CMIXTO_MEMORIA As String = "M+M"
Friend Const CCONSOLIDADO As String = "C"
Friend Const CCONSOLIDADO_MEMORIA As String = "C+M"
Friend Const CEMPRENDEDOR As String = "E"
Friend Const CEMPRENDEDOR_MEMORIA As String = "E+M"

''' <summary>
''' Imports an XBRL instance into one D2 document. On success it returns True and fills xmlD2 and
''' listaClavesNoImportadas. It returns False with descripcionError set when the instance cannot be
''' loaded, when its questionnaire type is not recognised, or when its monetary units are not euros.
''' Exceptions raised after those checks are not caught here and reach the caller.
''' </summary>
Public Function ObtenerD2(ByVal instanciaXBRL As XmlDocument, ByVal ejercicioMetaInfo As Integer, ByVal versionMetadatos As String, _
                        ByVal planContable As Integer, ByVal tipoCuestionario As String, ByRef xmlD2 As XmlDocument, _
                        ByRef descripcionError As String, ByRef listaClavesNoImportadas As List(Of stClaveNoImportada)) As Boolean

Dim bOk As Boolean
Dim subTipo As BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos
Dim infoD2 As New BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2
Dim importLoc As New Importador(instanciaXBRL)
Dim datosTipoCuestionario As Cyrania.CDRom.XBRL.Negocio.DadesTipusQuestionari

' The versioned subfolder is used only when versionMetadatos is non-empty and that folder exists.
' Otherwise the base folder for the year is kept, so an unknown version falls back quietly instead
' of failing.
Dim rutaMetadatos As String = BradeTo.D2.Utiles.Ficheros.DameRutaMetadatos(ejercicioMetaInfo) & "\"
If versionMetadatos <> String.Empty Then
If IO.Directory.Exists(rutaMetadatos & "\" & versionMetadatos) Then
	rutaMetadatos = rutaMetadatos & "\" & versionMetadatos
End If
End If

' The questionnaire types file is read from whichever folder was chosen above. If loading it or
' the instance fails, the catch blocks below turn the exception into descripcionError and return
' False.
Dim rutaFichCuestionarios As String = rutaMetadatos & "\TiposCuestionario.xml"
Try
datosTipoCuestionario = importLoc.CargaInfoInstancia(rutaFichCuestionarios, rutaMetadatos)

Catch exc As XmlException
descripcionError = "El formato del fichero XBRL no es correcto:" & vbNewLine & exc.Message
Return False
Catch exc As Exception
descripcionError = exc.Message
Return False
End Try

' An empty type code means the instance matched none of the known questionnaire types. This check
' runs before the currency check, so an instance that is both unknown and non-euro reports the
' type error.
If datosTipoCuestionario.CodiTipus = String.Empty Then
descripcionError = "No es posible importar el documento XBRL especificado, ya sea porque la taxonomía no es de las admitidas (PGC2007) o porque el documento no tiene el formato adecuado"
Return False

ElseIf Not datosTipoCuestionario.HiHaUnitatsEuros Then
descripcionError = "No se puede importar un documento XBRL en que las unidades monetarias no sean euros"
Return False

End If

Dim infoCuest As New BradeTo.D2.Depuracion.Interfaz.InfoCuest

' Both codes of a pair select the same subtype; for example, "N" and "N+M" both give Normal. A
' code outside these lists leaves subTipo at the default value of its enum.
Select Case datosTipoCuestionario.SubtipusQuestionari
Case Is = CABREVIADO, CABREVIADO_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Abreviado
Case Is = CNORMAL, CNORMAL_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Normal
Case Is = CPYMES, CPYMES_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Pymes
Case Is = CMIXTO, CMIXTO_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Mixto
Case Is = CCONSOLIDADO, CCONSOLIDADO_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado
Case Is = CEMPRENDEDOR, CEMPRENDEDOR_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Emprendedor

End Select

' The descriptor combines the caller's plan and questionnaire type with the short name of the
' detected subtype, and it is the key that DameClaves uses to pick the key configuration.
infoCuest.COD_ID_EMPRESA = "test"
infoCuest.COD_PLAN_CONTABLE = planContable
infoCuest.COD_TIPO_CUESTIONARIO = tipoCuestionario
infoCuest.COD_SUBTIPO_CUESTIONARIO = Comunes.DataSets.SubtipoCuest.NombreCorto(subTipo)
infoCuest.COD_EJERCICIO_METADATOS = ejercicioMetaInfo
' The key configuration comes from the form cache for this descriptor and metadata version.
Dim tabCfgClaves As DataSetsCDRom.Metadatos.DSTClaves = BradeTo.D2.Depuracion.Formularios.Cache.Claves.DameClaves(infoCuest, versionMetadatos)
' Loads the instance facts against that configuration. Keys that could not be mapped go back to
' the caller through listaClavesNoImportadas, and the import still carries on.
listaClavesNoImportadas = importLoc.CargaDatosInstancia(tabCfgClaves)

' Builds the key-to-value dictionary that becomes the content of the D2 document.
Dim dctData As Dictionary(Of String, String) = importLoc.DameClavesCuestionario(infoCuest, tabCfgClaves)

'Si es Pymes entonces ponemos el valor de la clave 9001 (SIS_PYME) igual a 1. Esto es necesario por coherencia, pues la clave no la admite la
'taxonomía Pymes y es necesario este ajuste para poder hacer la asignación.
If subTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Pymes Then
' Key names drop the leading "C", so "C9001".Substring(1) is "9001". For Pymes the key is
' overwritten or added, so it ends up as "1" whether or not the instance supplied it.
If dctData.ContainsKey("C9001".Substring(1)) Then
	dctData("C9001".Substring(1)) = "1"
Else
	dctData.Add("C9001".Substring(1), "1")
End If
End If

infoD2 = New BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2

Dim ejercicio As Integer
Dim valor As String = String.Empty
' The deposit year comes from key 11021 when the instance has it; for example, "2023" gives 2023.
' An empty value falls back to the final year in the questionnaire info. CInt raises an exception
' on non-numeric text, and nothing here catches it.
importLoc.ObtenerCampoValor("C11021".Substring(1), valor)
If valor = String.Empty Then
ejercicio = datosTipoCuestionario.ExerciciFinal
Else
ejercicio = CInt(valor)
End If


' The CIF and company name are written straight into infoD2 through ByRef arguments, from keys
' 1010 and 1020.
importLoc.ObtenerCampoValor("C1010".Substring(1), infoD2.CIF)
importLoc.ObtenerCampoValor("C1020".Substring(1), infoD2.RazonSocial)
infoD2.TipoCuestionario = BradeTo.D2.Comunes.DataSets.SubtipoCuest.NombreLargo(subTipo)
' The memory flag is computed from the dictionary after the 9001 adjustment above, together with
' the deposit year and the subtype.
infoD2.MemoriaNormalizada = Utils.TieneMemoria(dctData, ejercicio, subTipo)
infoD2.EjercicioDepos = ejercicio
infoD2.Claves = dctData

' TipoCuestionario holds the long name, which GuardarXBRL later parses back into a subtype. Every
' document this class writes is serialised with the same GenerarXML flags.
xmlD2 = BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.GenerarXML(infoD2, True, False)

bOk = True

Return bOk

End Function

    ''' <summary>
    ''' Works like ObtenerD2, but DameClavesCuestionarioRD2 returns a list of dictionaries. Element
    ''' 0 becomes xmlD2, and each later element becomes one extra document appended to
    ''' xmlReplicables. The load, type and currency checks, and their False results with
    ''' descripcionError, are the same as in ObtenerD2.
    ''' </summary>
    Public Function ObtenerD2_ConReplicables(instanciaXBRL As XmlDocument, ejercicioMetaInfo As Integer, versionMetadatos As String, _
                                            planContable As Integer, tipoCuestionario As String, ByRef xmlD2 As XmlDocument, ByRef xmlReplicables As List(Of XmlDocument) _
        , ByRef descripcionError As String, ByRef listaClavesNoImportadas As List(Of stClaveNoImportada)) As Boolean

        Dim bOk As Boolean
        Dim subTipo As BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos
        Dim infoD2 As New BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2
        Dim importLoc As New Importador(instanciaXBRL)
        Dim datosTipoCuestionario As Cyrania.CDRom.XBRL.Negocio.DadesTipusQuestionari

        Dim rutaMetadatos As String = BradeTo.D2.Utiles.Ficheros.DameRutaMetadatos(ejercicioMetaInfo) & "\"
        If versionMetadatos <> String.Empty Then
            If IO.Directory.Exists(rutaMetadatos & "\" & versionMetadatos) Then
                rutaMetadatos = rutaMetadatos & "\" & versionMetadatos
            End If
        End If

        ' The questionnaire file and the metadata folder are resolved the same way as in
        ' ObtenerD2, including the fallback when the version folder does not exist.
        Dim rutaFichCuestionarios As String = rutaMetadatos & "\TiposCuestionario.xml"

        Try
            datosTipoCuestionario = importLoc.CargaInfoInstancia(rutaFichCuestionarios, rutaMetadatos)

        Catch exc As XmlException
            descripcionError = "El formato del fichero XBRL no es correcto:" & vbNewLine & exc.Message
            Return False
        Catch exc As Exception
            descripcionError = exc.Message
            Return False
        End Try

        If datosTipoCuestionario.CodiTipus = String.Empty Then
            descripcionError = "No es posible importar el documento XBRL especificado, ya sea porque la taxonomía no es de las admitidas (PGC2007) o porque el documento no tiene el formato adecuado"
            Return False

        ElseIf Not datosTipoCuestionario.HiHaUnitatsEuros Then
            descripcionError = "No se puede importar un documento XBRL en que las unidades monetarias no sean euros"
            Return False

        End If

        Dim infoCuest As New BradeTo.D2.Depuracion.Interfaz.InfoCuest

        Select Case datosTipoCuestionario.SubtipusQuestionari
            Case Is = CABREVIADO, CABREVIADO_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Abreviado
            Case Is = CNORMAL, CNORMAL_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Normal
            Case Is = CPYMES, CPYMES_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Pymes
            Case Is = CMIXTO, CMIXTO_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Mixto
            Case Is = CCONSOLIDADO, CCONSOLIDADO_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado
            Case Is = CEMPRENDEDOR, CEMPRENDEDOR_MEMORIA : subTipo = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Emprendedor

        End Select

        infoCuest.COD_ID_EMPRESA = "test"
        infoCuest.COD_PLAN_CONTABLE = planContable
        infoCuest.COD_TIPO_CUESTIONARIO = tipoCuestionario
        infoCuest.COD_SUBTIPO_CUESTIONARIO = Comunes.DataSets.SubtipoCuest.NombreCorto(subTipo)
        infoCuest.COD_EJERCICIO_METADATOS = ejercicioMetaInfo
        Dim tabCfgClaves As DataSetsCDRom.Metadatos.DSTClaves = BradeTo.D2.Depuracion.Formularios.Cache.Claves.DameClaves(infoCuest, versionMetadatos)
        ' As in ObtenerD2, the keys that could not be imported are returned to the caller and do
        ' not stop the import.
        listaClavesNoImportadas = importLoc.CargaDatosInstancia(tabCfgClaves)

        ' This call also receives versionMetadatos. If it returns an empty list, dctData(0) below
        ' throws ArgumentOutOfRangeException, which is not caught.
        Dim dctData As List(Of Dictionary(Of String, String)) = importLoc.DameClavesCuestionarioRD2(infoCuest, tabCfgClaves, versionMetadatos)


        'Si es Pymes entonces ponemos el valor de la clave 9001 (SIS_PYME) igual a 1. Esto es necesario por coherencia, pues la clave no la admite la
        'taxonomía Pymes y es necesario este ajuste para poder hacer la asignación.
        If subTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Pymes Then
            ' Only the first dictionary gets the Pymes 9001 adjustment. The replicable
            ' dictionaries keep whatever value they hold for that key.
            If dctData(0).ContainsKey("C9001".Substring(1)) Then
                dctData(0).Item("C9001".Substring(1)) = "1"
            Else
                dctData(0).Add("C9001".Substring(1), "1")
            End If
        End If

        infoD2 = New BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2

        Dim ejercicio As Integer
        Dim valor As String = String.Empty

        importLoc.ObtenerCampoValor("C11021".Substring(1), valor)

        importLoc.ObtenerCampoValor("C11021".Substring(1), valor)

        ' Same fallback as in ObtenerD2: key 11021 when present, otherwise the final year of the
        ' questionnaire info.
        If valor = String.Empty Then ejercicio = datosTipoCuestionario.ExerciciFinal Else ejercicio = CInt(valor)

        importLoc.ObtenerCampoValor("C1010".Substring(1), infoD2.CIF)
        importLoc.ObtenerCampoValor("C1020".Substring(1), infoD2.RazonSocial)
        infoD2.TipoCuestionario = BradeTo.D2.Comunes.DataSets.SubtipoCuest.NombreLargo(subTipo)
        ' The memory flag is derived from the first dictionary only. Because infoD2 is reused
        ' below, every replicable document carries this same flag.
        infoD2.MemoriaNormalizada = Utils.TieneMemoria(dctData(0), ejercicio, subTipo)
        infoD2.EjercicioDepos = ejercicio
        infoD2.Claves = dctData(0)

        xmlD2 = BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.GenerarXML(infoD2, True, False)
        ' A list passed in by the caller is appended to, not cleared. A new list is created only
        ' when Nothing was passed.
        If xmlReplicables Is Nothing Then
            xmlReplicables = New List(Of XmlDocument)
        End If
        ' The loop starts at 1 because element 0 is already in xmlD2. infoD2 is reused, so each
        ' replicable keeps the CIF, name, type, memory flag and year of the main document and
        ' differs only in Claves. With three dictionaries two documents are added; with one, none
        ' are added.
        For v As Integer = 1 To dctData.Count - 1
            infoD2.Claves = dctData(v)
            xmlReplicables.Add(BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.GenerarXML(infoD2, True, False))
        Next

        bOk = True

        Return bOk

    End Function

    ''' <summary>
    ''' Exports a D2 document to XBRL. It reads the keys and header data back from xmlD2, rebuilds
    ''' the questionnaire descriptor, and lets Exportador build the XBRL document for the given
    ''' previous and current period dates.
    ''' </summary>
    Public Function GuardarXBRL(xmlD2 As XmlDocument, planContable As Integer, tipoCuestionario As String, _
                                  ejerMetadatos As Integer, fechaInicioAnterior As DateTime, fechaCierreAnterior As DateTime, _
                                  fechaInicioActual As DateTime, fechaCierreActual As DateTime _
                              ) As Xml.XmlDocument

        Dim listaClaves As Dictionary(Of String, String)
        Dim infoD2 As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2

        ' Reads back the CIF, deposit year, long type name, memory flag and key dictionary that
        ' the import methods stored.
        infoD2 = Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(xmlD2, True, False, False, False, False, False)
        listaClaves = infoD2.Claves

        Dim nuevoInfoCuest As New Depuracion.Interfaz.InfoCuest
        nuevoInfoCuest.COD_ID_EMPRESA = "test"
        nuevoInfoCuest.CIF = infoD2.CIF
        nuevoInfoCuest.COD_EJERCICIO_METADATOS = ejerMetadatos
        nuevoInfoCuest.COD_EJERCICIO_DEPOSITO = infoD2.EjercicioDepos
        nuevoInfoCuest.COD_PLAN_CONTABLE = planContable
        nuevoInfoCuest.COD_TIPO_CUESTIONARIO = tipoCuestionario
        ' The long type name written by the import is parsed into a subtype and then turned into
        ' its short name, the same form the import methods put in COD_SUBTIPO_CUESTIONARIO.
        nuevoInfoCuest.COD_SUBTIPO_CUESTIONARIO = BradeTo.D2.Comunes.DataSets.SubtipoCuest.NombreCorto( _
                                                  BradeTo.D2.Comunes.DataSets.SubtipoCuest.Parse(infoD2.TipoCuestionario))


        ' Unlike the import methods, this descriptor also carries the CIF, deposit year and memory
        ' flag, taken from the stored document.
        nuevoInfoCuest.MEMORIA_NORMALIZADA = infoD2.MemoriaNormalizada


        Dim exportador As New Exportador
        ' The four period dates are passed through unchanged, and the XmlDocument returned by the
        ' exporter is returned as it is.
        Return exportador.ExportarClavesCuestionario(nuevoInfoCuest, listaClaves, fechaInicioAnterior, fechaCierreAnterior, fechaInicioActual, fechaCierreActual)

    End Function
    ''' <summary>
    ''' Returns the taxonomy year of an instance, based on the first taxonomy URI it references. It
    ''' returns -1 when that URI is unknown or does not fit the deposit year. Passing -1 as
    ''' ejerDeposito compares against the application's year instead. A plain Exception with no
    ''' message is thrown when the instance references no taxonomy.
    ''' </summary>
    Public Function DameAñoTaxonomia(xmlDoc As XmlDocument, ejerDeposito As Integer) As Integer
        Dim lista As List(Of String) = New Cyrania.CDRom.XBRL.Negocio.Importacio(xmlDoc).ObtenirUrisTaxonomies()

        Dim uriTaxonomia As String
        ' Only the first URI is checked, and any further ones are ignored.
        If lista.Count > 0 Then
            uriTaxonomia = lista(0)
        Else
            Throw New Exception
        End If

        Return DameAñoUriTaxonomia(uriTaxonomia, ejerDeposito)


    End Function

    ''' <summary>
    ''' Maps one schema URI and a comparison year to a year. Each block of URIs covers a window of
    ''' years: a year inside the window is returned as it is, a year past its end is capped at the
    ''' last year of the window, and a year before it gives -1. For example, for a URI in the block
    ''' returning 2010 to 2015, year 2013 gives 2013, 2019 gives 2015 and 2009 gives -1.
    ''' </summary>
    Private Function DameAñoUriTaxonomia(uriTaxonomia As String, ejerDeposito As Integer) As Integer
        Dim compEjer As Integer

        ' Holds one URI of the block that returns 2023 or 2024; the other URIs of that block are
        ' written inline.
        Const abr2024 As String = "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-abreviado.xsd"

        ' -1 stands for "no deposit year" and is replaced by Constantes.EjercicioAplicacion.
        If ejerDeposito <> -1 Then
            compEjer = ejerDeposito
        Else
            compEjer = Constantes.EjercicioAplicacion
        End If

        ' Each Case compares whole strings, so a URI with a different scheme or extra trailing
        ' text is not matched and falls through to Case Else.
        Select Case uriTaxonomia
            'PGC 2008
            Case Is = "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-abreviado.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-abreviado-completo.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-abreviado-memoria.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-normal-completo.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-normal-memoria.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-normal.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-pymes-completo.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-pymes-memoria.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-pymes.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-mixto.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2008-01-01/pgc07-mixto-completo.xsd"
                'es valido siempre y cuando el ejercicio de deposito sea posterior al PGC de 2008
                If compEjer >= 2008 Then
                    ' Any year from 2008 on yields 2008; for example, 2020 gives 2008. Only
                    ' earlier years are rejected.
                    Return 2008
                Else
                    Return -1
                End If

            Case Is = "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-abreviado.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-abreviado-completo.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-abreviado-memoria.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-normal-completo.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-normal-memoria.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-normal.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-pymes-completo.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-pymes-memoria.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-pymes.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-mixto.xsd", _
                  "http://www.icac.meh.es/taxonomia/pgc-2009-01-01/pgc07-mixto-completo.xsd"

                ' Same pattern, with 2009 as both the lower bound and the result.
                If compEjer >= 2009 Then
                    Return 2009
                Else
                    Return -1
                End If

            Case Is = "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-abreviado.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-abreviado-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-abreviado-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-normal-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-normal-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-normal.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-pymes-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-pymes-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-pymes.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-mixto.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2010-01-01/pgc07-mixto-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/nofcac-2010-01-01/nofcac2010-2010-01-01.xsd", _
                        "http://www.icac.meh.es/taxonomia/nofcac-2010-01-01/nofcac2010-2010-01-01-completo.xsd"
                ' Years 2010 to 2014 return themselves, 2015 and later return 2015, and anything
                ' earlier gives -1.
                If compEjer = 2010 Then
                    Return 2010
                ElseIf compEjer = 2011 Then
                    Return 2011
                ElseIf compEjer = 2012 Then
                    Return 2012
                ElseIf compEjer = 2013 Then
                    Return 2013
                ElseIf compEjer = 2014 Then
                    Return 2014
                ElseIf compEjer >= 2015 Then
                    Return 2015
                Else
                    Return -1
                End If

            Case Is = "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-abreviado.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-abreviado-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-abreviado-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-normal-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-normal-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-normal.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-pymes-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-pymes-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-pymes.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-mixto.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2017-01-01/pgc07-mixto-completo.xsd"
                ' Any year from 2016 on returns 2016, and earlier years give -1.
                If compEjer >= 2016 Then
                    Return 2016
                Else
                    Return -1
                End If

            Case Is = "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-abreviado.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-abreviado-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-abreviado-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-normal-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-normal-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-normal.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-pymes-completo.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-pymes-memoria.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-pymes.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-mixto.xsd", _
                        "http://www.icac.meh.es/taxonomia/pgc-2018-01-01/pgc07-mixto-completo.xsd"
                'esto existe desde el 2017
                If compEjer = 2017 Then
                    ' This window starts at 2017, so 2016 gives -1 here even though the previous
                    ' block accepts it. Years from 2021 on are capped at 2021.
                    Return 2017
                ElseIf compEjer = 2018 Then
                    Return 2018
                ElseIf compEjer = 2019 Then
                    Return 2019
                ElseIf compEjer = 2020 Then
                    Return 2020
                ElseIf compEjer >= 2021 Then
                    Return 2021
                Else
                    Return -1
                End If

            Case Is = "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-abreviado.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-abreviado-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-abreviado-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-normal-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-normal-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-normal.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-pymes-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-pymes-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-pymes.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-mixto.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v160/pgc07-mixto-completo.xsd"
                ' Windows of consecutive blocks overlap: 2021 is accepted both here and in the
                ' previous block, and each returns 2021. Years from 2022 on give 2022.
                If compEjer = 2021 Then
                    Return 2021
                ElseIf compEjer >= 2022 Then
                    Return 2022
                Else
                    Return -1
                End If

            Case Is = "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-abreviado.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-abreviado-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-abreviado-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-normal-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-normal-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-normal.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-pymes-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-pymes-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-pymes.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-mixto.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v161/pgc07-mixto-completo.xsd"

                ' 2022 returns itself, 2023 and later give 2023, and earlier years give -1.
                If compEjer = 2022 Then
                    Return 2022
                ElseIf compEjer >= 2023 Then
                    Return 2023
                Else
                    Return -1
                End If

            Case Is = abr2024, _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-abreviado-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-abreviado-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-normal-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-normal-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-normal.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-pymes-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-pymes-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-pymes.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-mixto.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-mixto-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-eirl.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v170/pgc07-eirl-completo.xsd"

                ' 2023 returns itself, 2024 and later give 2024, and earlier years give -1.
                If compEjer = 2023 Then
                    Return 2023
                ElseIf compEjer >= 2024 Then
                    Return 2024
                Else
                    Return -1
                End If

            Case Is = "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-abreviado.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-abreviado-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-abreviado-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-normal-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-normal-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-normal.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-pymes-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-pymes-memoria.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-pymes.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-mixto.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-mixto-completo.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-eirl.xsd", _
                     "https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-eirl-completo.xsd"

                ' 2024 returns itself, 2025 and later give 2025, and earlier years give -1.
                If compEjer = 2024 Then
                    Return 2024
                ElseIf compEjer >= 2025 Then
                    Return 2025
                Else
                    Return -1
                End If

            Case Is = "http://www.icac.meh.es/taxonomia/nofcac-2017-01-01/nofcac2010-2017-01-01.xsd", _
                      "http://www.icac.meh.es/taxonomia/nofcac-2017-01-01/nofcac2010-2017-01-01-completo.xsd"
                ' Same window as the block returning 2017 to 2021, except that 2016 is also
                ' accepted and returned as 2016.
                If compEjer = 2016 Then
                    Return 2016
                ElseIf compEjer = 2017 Then
                    Return 2017
                ElseIf compEjer = 2018 Then
                    Return 2018
                ElseIf compEjer = 2019 Then
                    Return 2019
                ElseIf compEjer = 2020 Then
                    Return 2020
                ElseIf compEjer >= 2021 Then
                    Return 2021
                Else
                    Return -1
                End If

            Case Is = "https://www.icac.gob.es/sites/default/files/nofcac2010/v104/nofcac2010-2022-01-01.xsd", _
                     "https://www.icac.gob.es/sites/default/files/nofcac2010/v104/nofcac2010-2022-01-01-completo.xsd"
                ' 2021 returns itself, 2022 and later give 2022, and earlier years give -1.
                If compEjer = 2021 Then
                    Return 2021
                ElseIf compEjer >= 2022 Then
                    Return 2022
                Else
                    Return -1
                End If

            Case Is = "https://www.icac.gob.es/sites/default/files/nofcac2010/v105/nofcac2010-2023-01-01.xsd", _
                     "https://www.icac.gob.es/sites/default/files/nofcac2010/v105/nofcac2010-2023-01-01-completo.xsd"
                ' 2022 and 2023 return themselves, 2024 and later give 2024, and earlier years
                ' give -1.
                If compEjer = 2022 Then
                    Return 2022
                ElseIf compEjer = 2023 Then
                    Return 2023
                ElseIf compEjer >= 2024 Then
                    Return 2024
                Else
                    Return -1
                End If

            Case Is = "https://www.icac.gob.es/sites/default/files/nofcac2010/v106/nofcac2010-2025-01-01.xsd", _
                     "https://www.icac.gob.es/sites/default/files/nofcac2010/v106/nofcac2010-2025-01-01-completo.xsd"
                ' 2024 returns itself, 2025 and later give 2025, and earlier years give -1.
                If compEjer = 2024 Then
                    Return 2024
                ElseIf compEjer >= 2025 Then
                    Return 2025
                Else
                    Return -1
                End If

            ' Any URI not listed gives -1 whatever the year, so a caller cannot tell an unknown
            ' taxonomy apart from a year that falls outside a known window.
            Case Else
                Return -1
        End Select

    End Function

End Class
