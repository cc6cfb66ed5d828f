' Imports an XBRL instance into a questionnaire. The constructor wraps the instance stream in an
' Importacio reader, and CargaInfoInstancia identifies the document type, re-reading it with a CRA
' or CNA conversion file when the type and the questionnaire subtype disagree. CargaDatosInstancia
' then walks every node into the key/value table _dsClaveValor, rounding percentages and bringing
' amounts to thousands of euros. The D2 and CONTAEP helpers derive exercise years and the 1101
' closing date from that table. ImportarClavesCuestionario or ImportarClavesCuestionarioAnterior
' push the values into the form values held by the debugging manager. CargaInfoInstancia must run
' before CargaDatosInstancia, and that must succeed before any reading method; ObtenerCampoValor
' throws explicitly otherwise.
Imports Cyrania.CDRom.Comunes.Utils
Imports System.IO
Imports System.Globalization
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Cyrania.CDRom.XBRL.Negocio
Imports System.Xml
Imports Galvelor.AlviLia
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsCuestionario
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsDatosGlobales
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsConfigurador
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Bd
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios

Public Class clsImportacionXBRL

    ''' <summary>
    ''' Unit codes recognised as node codes during CargaDatosInstancia; EUROS is also matched
    ''' against the upper-cased value of an UNIDADCONTAEP node.
    ''' </summary>
    Private Const UNIDADES_EUROS As String = "EUROS"
    Private Const UNIDADES_MILES_EUROS As String = "MILES_EUROS"
    Private Const UNIDADES_MILLONES_EUROS As String = "MILLONES_EUROS"

    ''' <summary>
    ''' Classification set by CargarMetadatosClaves: Actual when a row names a previous key for it,
    ''' Anterior when it is the previous key of another row, Todas otherwise; a current-exercise
    ''' import skips Anterior keys.
    ''' </summary>
    Private Enum eTipoClave
        Actual
        Anterior
        Todas
    End Enum
    Public Enum enumEjercicioImportacion
        Actual
        Todo
        ' Otra grafía de los llamadores
        Todos = Todo
    End Enum

    Private _idCuest As IDInstCuest
    Private _infoInstancia As DadesTipusQuestionari
    Private _importadorXBRL As Importacio
    Private _importacionDesdeDepuracion As Boolean
    ''' <summary>
    ''' Imported values keyed by normalised node code, recreated on every CargaDatosInstancia, read
    ''' by ObtenerCampoValor and both import methods, and extended by TratarCamposEspeciales and the
    ''' AñadirFechaCierre methods; rows are found with FindByCLAVE, so each code is stored once.
    ''' </summary>
    Private _dsClaveValor As DSTClaveValor
    ''' <summary>
    ''' Set to True only when CargaDatosInstancia finishes without a numeric error;
    ''' CompruebaDatosCargados throws while it is False.
    ''' </summary>
    Private _datosCuestionarioCargados As Boolean
    ''' <summary>
    ''' Key number to classification, filled only by CargarMetadatosClaves and never cleared, so
    ''' repeated loads merge into it.
    ''' </summary>
    Private infoClaves As New Dictionary(Of Decimal, eTipoClave)

    ''' <summary>
    ''' Only stores state; the stream is read later through _importadorXBRL by CargaInfoInstancia
    ''' and CargaDatosInstancia.
    ''' </summary>
    Public Sub New(ByVal idCuest As IDInstCuest, ByVal instancia As MemoryStream, ByVal importacionDesdeDepuracion As Boolean)
        _idCuest = idCuest
        _importadorXBRL = New Importacio(instancia)
        _infoInstancia = New DadesTipusQuestionari
        _datosCuestionarioCargados = False
        _importacionDesdeDepuracion = importacionDesdeDepuracion
    End Sub
    ''' <summary>
    ''' Reads the document's type info with the questionnaire-types file and conversion directory. A
    ''' PGCN document in an R-subtype questionnaire, or a PGCR one in an N-subtype, is read again
    ''' from the types file, the CRA or CNA conversion file and the list conversion file named by
    ''' the first pass, and that second result replaces the first.
    ''' </summary>
    Public Function CargaInfoInstancia(ByVal rutaFicheroTiposCuestionario As String, ByVal directorioFicheroConversion As String) As DadesTipusQuestionari
        _infoInstancia = _importadorXBRL.ObtenirInfoDocument(rutaFicheroTiposCuestionario, directorioFicheroConversion)

        'Si es Pgc CRA, hay una serie de comprobaciones cuando los subtipos son "R"
        If _infoInstancia.CodiTipus = "PGCN" AndAlso _idCuest.COD_SUBTIPO_CUESTIONARIO = "R" Then
            ' All three inputs go through XmlDocument.Load, so each must be an XML file; a missing
            ' or malformed file throws from Load.
            Dim t As XmlDocument = New XmlDocument
            Dim tCRA As XmlDocument = New XmlDocument
            Dim tConversion As XmlDocument = New XmlDocument

            t.Load(rutaFicheroTiposCuestionario)
            Dim rutaFichConversion = IO.Path.Combine(directorioFicheroConversion, "conversionCRA.xml")
            tCRA.Load(rutaFichConversion)

            Dim rutaConversioncsv = IO.Path.Combine(directorioFicheroConversion, _infoInstancia.FitxerConversioLlistes)
            tConversion.Load(rutaConversioncsv)
            _infoInstancia = _importadorXBRL.ObtenirInfoDocument(t, tCRA, tConversion)

        End If

        'Si es Pgc CNA, hay una serie de comprobaciones cuando los subtipos son "N"
        If _infoInstancia.CodiTipus = "PGCR" AndAlso _idCuest.COD_SUBTIPO_CUESTIONARIO = "N" Then


            ' This test sees the result of the block above, so the CodiTipus it checks may already
            ' be the one returned by the CRA re-read.
            Dim t As XmlDocument = New XmlDocument
            Dim tCNA As XmlDocument = New XmlDocument
            Dim tConversion As XmlDocument = New XmlDocument

            t.Load(rutaFicheroTiposCuestionario)
            Dim rutaFichConversion = Path.Combine(directorioFicheroConversion, "conversionCNA.xml")
            tCNA.Load(rutaFichConversion)
            Dim rutaConversioncsv = Path.Combine(directorioFicheroConversion, _infoInstancia.FitxerConversioLlistes)
            tConversion.Load(rutaConversioncsv)
            _infoInstancia = _importadorXBRL.ObtenirInfoDocument(t, tCNA, tConversion)

        End If


        Return _infoInstancia
    End Function

    ''' <summary>
    ''' Reads every node of the instance into a fresh _dsClaveValor. Percent keys are rounded on the
    ''' spot; amount keys, and text codes flagged as import values, are queued and rescaled after
    ''' the loop, once the unit markers of the whole instance are known. On the first value that
    ''' does not parse it returns Correcto False with the message, leaving
    ''' _datosCuestionarioCargados False. HayComaValoresXBRL reports whether any checked value held
    ''' exactly one comma.
    ''' </summary>
    Public Function CargaDatosInstancia() As stResultadoCargarInstancia

        Dim clavesImport As New IDClaves
        Dim dsClaves As DSTClaves
        Dim filaClave As DSTClaves.GTC_T_CLAVESRow
        Dim dadesImportacioNode As DadesImportacioNode
        Dim codClave As Decimal
        Dim codiCamp, valor, codiCampDecimal As String
        Dim valorDecimal As Decimal
        Dim esUnaClave, esPorcentajeClave, esImporteClave, hayUnidadesEuros, hayUnidadesEurosMiles, hayUnidadesEurosMillones As Boolean
        Dim listaDecimales As New List(Of String)
        Dim claveValor As DSTClaveValor.CLAVE_VALORRow
        Dim resultadoCargarInstancia As New stResultadoCargarInstancia
        resultadoCargarInstancia.Correcto = True
        resultadoCargarInstancia.HayComaValoresXBRL = False
        resultadoCargarInstancia.DescripcionError = ""
        ' Each point in a value is replaced by the UI culture's currency decimal separator and
        ' parsed with that culture's format, so a sign and one decimal point are accepted but
        ' group separators make the parse fail.
        Dim estiloNumeros As NumberStyles = NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint
        If (_infoInstancia Is Nothing) Then
            Throw New Exception("Debe llamarse primero al CargaInfoInstancia")
        End If

        Dim separadorDecimal = System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.CurrencyDecimalSeparator
        Dim singNF = System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat
        _dsClaveValor = New DSTClaveValor
        dadesImportacioNode = New DadesImportacioNode()


        hayUnidadesEuros = False
        hayUnidadesEurosMiles = False
        hayUnidadesEurosMillones = False

        ' Obtenimos los datos del fichero XBRL
        clavesImport.COD_PLAN_CONTABLE = _idCuest.COD_PLAN_CONTABLE
        clavesImport.COD_TIPO_CUESTIONARIO = _idCuest.COD_TIPO_CUESTIONARIO
        ' Key metadata for the plan and questionnaire type, used below to tell percent and amount
        ' keys apart.
        dsClaves = clsDatosGlobales.ImportadorClaves.DameClaves(clavesImport)
        ' Cargamos los datos de importación
        While _importadorXBRL.ImportarNode(dadesImportacioNode)

            codiCamp = dadesImportacioNode.CodiCamp
            valor = dadesImportacioNode.Valor
            ' Normalised before any test, so "I@1101" is handled as "1101".
            codiCamp = TractaCodiCamp(codiCamp)

            'Sólo en el caso del PGC se comprueba si el euro se ha marcado en unidades euros
            '(como propiedad del csv) miles y millones.

            If codiCamp = UNIDADES_EUROS Then
                hayUnidadesEuros = True
            End If
            If codiCamp = UNIDADES_MILES_EUROS Then
                hayUnidadesEurosMiles = True
            End If
            If codiCamp = UNIDADES_MILLONES_EUROS Then
                hayUnidadesEurosMillones = True
            End If

            'Añadimos unidades de conta EP
            If codiCamp = "UNIDADCONTAEP" Then
                Select Case valor.ToUpper
                    Case UNIDADES_EUROS
                        hayUnidadesEuros = True
                    Case "MILES DE EUROS"
                        hayUnidadesEurosMiles = True
                    Case "MILLONES DE EUROS"
                        hayUnidadesEurosMillones = True
                End Select
            End If

            ' Nos saltamos los datos que ya hemos importado.

            If _dsClaveValor.CLAVE_VALOR.FindByCLAVE(codiCamp) Is Nothing Then

                ' Decimal.TryParse leaves codClave at 0 when the code is not numeric, and that 0
                ' is what the metadata lookup below uses.
                If Decimal.TryParse(codiCamp, codClave) Then
                    esUnaClave = True
                Else
                    esUnaClave = False
                End If

                ' Sólo nos interesan los datos que son claves, ya que los códigos que se importan 
                ' que son textos (nuestras key en formularios) ya danno el valor deseado.
                filaClave = dsClaves.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(
                    _idCuest.COD_PLAN_CONTABLE, _idCuest.COD_TIPO_CUESTIONARIO, codClave)

                ' A missing metadata row makes both EsPorcentaje and EsImporte False.
                esPorcentajeClave = EsPorcentaje(filaClave)

                If esPorcentajeClave Then
                    If ContieneSoloUnaComa(valor) Then
                        resultadoCargarInstancia.HayComaValoresXBRL = True
                    End If

                    If Not Decimal.TryParse(valor.Replace(".", separadorDecimal), estiloNumeros, singNF, valorDecimal) Then
                        'El valor tomado del XBRL no puede convertirse a decimal
                        resultadoCargarInstancia.Correcto = False
                        resultadoCargarInstancia.DescripcionError = String.Format(My.Resources.Missatges.FormatoNumericoNoValidoEnXBRL, valor)
                        Return resultadoCargarInstancia
                    End If

                    'Redondeamos porcentaje
                    valorDecimal = Convert.ToDecimal(valor.Replace(".", separadorDecimal), singNF) 'Dado que puede ser de la forma 1,437234723
                    valorDecimal = Math.Round(valorDecimal, MidpointRounding.AwayFromZero)
                    valor = Convert.ToString(valorDecimal, singNF)
                Else
                    esImporteClave = EsImporte(filaClave)
                    ' Only nodes flagged EsImport are queued; a text code counts as an amount here
                    ' because esUnaClave is False.
                    If (esImporteClave OrElse (Not esUnaClave)) AndAlso dadesImportacioNode.EsImport Then
                        If ContieneSoloUnaComa(valor) Then
                            resultadoCargarInstancia.HayComaValoresXBRL = True
                        End If
                        listaDecimales.Add(codiCamp)
                    End If
                End If

                ' May rewrite valor for keys 1101 and 1201 before the row is added.
                TratarCamposEspeciales(codiCamp, valor, _dsClaveValor)

                _dsClaveValor.CLAVE_VALOR.AddCLAVE_VALORRow(codiCamp, valor)
            End If

        End While

        ' Pasamos a miles euros las cantidades de euros según producto
        For Each codiCampDecimal In listaDecimales
            claveValor = _dsClaveValor.CLAVE_VALOR.FindByCLAVE(codiCampDecimal)
            If claveValor IsNot Nothing Then
                ' A failing value stops the pass midway, so amounts before it are already rescaled
                ' while _datosCuestionarioCargados stays False.
                If Not Decimal.TryParse(claveValor.VALOR.Replace(".", separadorDecimal), estiloNumeros, singNF, valorDecimal) Then
                    'El valor tomado del XBRL no puede convertirse a decimal
                    resultadoCargarInstancia.Correcto = False
                    resultadoCargarInstancia.DescripcionError = String.Format(My.Resources.Missatges.FormatoNumericoNoValidoEnXBRL, claveValor.VALOR)
                    Return resultadoCargarInstancia
                End If

                If hayUnidadesEuros OrElse (Not hayUnidadesEuros AndAlso Not hayUnidadesEurosMiles AndAlso Not hayUnidadesEurosMillones) Then
                    valor = claveValor.VALOR
                    valorDecimal = Decimal.Divide(Convert.ToDecimal(valor.Replace(".", separadorDecimal), singNF), 1000D)
                    valorDecimal = Math.Round(valorDecimal, MidpointRounding.AwayFromZero)
                    valor = Convert.ToString(valorDecimal, singNF)
                    claveValor.VALOR = valor
                ElseIf hayUnidadesEurosMillones And Not hayUnidadesEurosMiles Then
                    'Si se dan unidades euro Millones
                    valor = claveValor.VALOR
                    valorDecimal = Decimal.Multiply(Convert.ToDecimal(valor.Replace(".", separadorDecimal), singNF), 1000D)
                    valorDecimal = Math.Round(valorDecimal, MidpointRounding.AwayFromZero)
                    valor = Convert.ToString(valorDecimal, singNF)
                    claveValor.VALOR = valor
                ElseIf hayUnidadesEurosMiles Then
                    valor = claveValor.VALOR
                    valorDecimal = Convert.ToDecimal(valor.Replace(".", separadorDecimal), singNF)
                    valorDecimal = Math.Round(valorDecimal, MidpointRounding.AwayFromZero)
                    valor = Convert.ToString(valorDecimal, singNF)
                    claveValor.VALOR = valor
                End If
            End If
        Next
        _datosCuestionarioCargados = True
        Return resultadoCargarInstancia
    End Function

    ''' <summary>
    ''' Shifts both exercise numbers by one delta so that ejercicioActual becomes the closing
    ''' exercise from the imported year and month, keeping its gap to ejercicioAnterior. A closing
    ''' month from 1 to 6 counts as the previous year: with year Y, month 3, ejercicioActual Y+1 and
    ''' ejercicioAnterior Y, the closing exercise is Y-1, the delta is -2 and the results are Y-1
    ''' and Y-2. A non-numeric year or month leaves both unchanged.
    ''' </summary>
    Public Sub DeterminarEjerciciosD2(ByRef ejercicioAnterior As Integer, ByRef ejercicioActual As Integer)
        Dim valor As String = String.Empty
        Dim mesCierre As String = String.Empty
        Dim diaCierre As String = String.Empty

        ObtenerCampoValor(ClaveAñoCierreCuentasD2, valor)
        ObtenerCampoValor(ClaveMesCierreCuentasD2, mesCierre)
        ObtenerCampoValor(ClaveDiaCierreCuentasD2, diaCierre)

        If IsNumeric(valor) AndAlso IsNumeric(mesCierre) Then
            Dim ejercicioCierreCuentas As Integer = Convert.ToInt32(valor)
            Dim mesCierreCuentas As Integer = Convert.ToInt32(mesCierre)

            If mesCierreCuentas >= 1 AndAlso mesCierreCuentas <= 6 Then
                ejercicioCierreCuentas -= 1
            End If

            Dim delta As Integer = ejercicioCierreCuentas - ejercicioActual

            ejercicioActual += delta
            ejercicioAnterior += delta
        End If
    End Sub
    ''' <summary>
    ''' Adds key 1101 as month followed by day only when the instance gave no 1101 and both parts
    ''' are numeric; with the two-digit parts stored by TratarCamposEspeciales, month 03 and day 31
    ''' give "0331".
    ''' </summary>
    Public Sub AñadirFechaCierreD2()
        If _dsClaveValor.CLAVE_VALOR.FindByCLAVE("1101") Is Nothing Then
            Dim mesCierre As String = String.Empty
            Dim diaCierre As String = String.Empty

            ObtenerCampoValor(ClaveMesCierreCuentasD2, mesCierre)
            ObtenerCampoValor(ClaveDiaCierreCuentasD2, diaCierre)

            If IsNumeric(mesCierre) AndAlso IsNumeric(diaCierre) Then
                _dsClaveValor.CLAVE_VALOR.AddCLAVE_VALORRow("1101", mesCierre & diaCierre)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same shift as DeterminarEjerciciosD2, but the year key must hold a ten-character date with
    ''' the day at positions 0-1, the month at 3-4 and the year at 6-9; any other length leaves both
    ''' exercises unchanged.
    ''' </summary>
    Public Sub DeterminarEjerciciosCONTAEP(ByRef ejercicioAnterior As Integer, ByRef ejercicioActual As Integer)
        Dim valor As String = String.Empty
        Dim ano As String = String.Empty
        Dim mesCierre As String = String.Empty
        Dim diaCierre As String = String.Empty


        ObtenerCampoValor(ClaveAñoCierreCuentasD2, valor)
        If valor.Length = 10 Then
            diaCierre = valor.Substring(0, 2)
            mesCierre = valor.Substring(3, 2)
            ano = valor.Substring(6, 4)
            If IsNumeric(ano) AndAlso IsNumeric(mesCierre) Then
                Dim ejercicioCierreCuentas As Integer = Convert.ToInt32(ano)
                Dim mesCierreCuentas As Integer = Convert.ToInt32(mesCierre)

                If mesCierreCuentas >= 1 AndAlso mesCierreCuentas <= 6 Then
                    ejercicioCierreCuentas -= 1
                End If

                Dim delta As Integer = ejercicioCierreCuentas - ejercicioActual

                ejercicioActual += delta
                ejercicioAnterior += delta
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds 1101 as month and day taken from that same ten-character layout, only when no 1101
    ''' exists and both parts are numeric.
    ''' </summary>
    Public Sub AñadirFechaCierreCONTAEP()
        If _dsClaveValor.CLAVE_VALOR.FindByCLAVE("1101") Is Nothing Then
            Dim valor As String = String.Empty
            Dim mesCierre As String = String.Empty
            Dim diaCierre As String = String.Empty

            ObtenerCampoValor(ClaveAñoCierreCuentasD2, valor)
            If valor.Length = 10 Then
                diaCierre = valor.Substring(0, 2)
                mesCierre = valor.Substring(3, 2)
                If IsNumeric(mesCierre) AndAlso IsNumeric(diaCierre) Then
                    _dsClaveValor.CLAVE_VALOR.AddCLAVE_VALORRow("1101", mesCierre & diaCierre)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the key exists, even with a null value, which yields an empty valor; a
    ''' missing key gives False and an empty valor. A leading C is dropped when the rest is numeric,
    ''' so "C1101" and "1101" find the same row, while text codes are looked up as given.
    ''' </summary>
    Public Function ObtenerCampoValor(ByVal clave As String, ByRef valor As String) As Boolean
        Dim resultadoImportacion As Boolean
        Dim claveValor As DSTClaveValor.CLAVE_VALORRow
        Dim codiCampDecimal As Decimal

        CompruebaDatosCargados()

        If clave.StartsWith("C") AndAlso Decimal.TryParse(clave.Substring(1), codiCampDecimal) Then
            clave = clave.Substring(1)
        End If

        claveValor = _dsClaveValor.CLAVE_VALOR.FindByCLAVE(clave)
        If claveValor Is Nothing Then
            valor = String.Empty
            resultadoImportacion = False
        Else
            If claveValor.IsVALORNull Then
                valor = String.Empty
            Else
                valor = claveValor.VALOR
            End If
            resultadoImportacion = True
        End If

        Return resultadoImportacion
    End Function

    ''' <summary>
    ''' Copies imported values into the form fields named C plus a number. A current-exercise import
    ''' first loads key metadata and then skips keys classified Anterior; a full import takes every
    ''' key. Fields with no imported row keep their value, while a row with a null value writes an
    ''' empty string. It then sets the D2 import mode for PGCN and PGCR, calls the save, unload and
    ''' ActualizaGrabado steps unless called from debugging, and flags identifying data as imported
    ''' for CBAN and CBAR.
    ''' </summary>
    Public Sub ImportarClavesCuestionario(ByVal tipoImportacion As enumEjercicioImportacion)
        Dim codiCamp As String
        Dim valor As String
        Dim codiCampDecimal As Decimal
        Dim tipoClave As eTipoClave
        Dim enumeradorCampos As IDictionaryEnumerator = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(_idCuest, True).GetEnumerator()

        If tipoImportacion = enumEjercicioImportacion.Actual Then
            CargarMetadatosClaves(_idCuest, clsDatosGlobales.ImportadorClaves)
        End If

        While enumeradorCampos.MoveNext()

            codiCamp = CType(enumeradorCampos.Value, ValorCampExpr).Nom
            ' Nos saltamos las claves
            ' Nos quedamos con los campos: Actuales, Actuales2Ejer, Todo
            If codiCamp.StartsWith("C") AndAlso Decimal.TryParse(codiCamp.Substring(1), codiCampDecimal) Then

                ' Keys absent from infoClaves count as Todas, and a full import never loads
                ' metadata, so it takes every numeric field.
                If infoClaves.ContainsKey(codiCampDecimal) Then
                    tipoClave = infoClaves(codiCampDecimal)
                Else
                    tipoClave = eTipoClave.Todas
                End If

                If tipoClave = eTipoClave.Todas OrElse tipoImportacion = enumEjercicioImportacion.Todo _
                   OrElse (tipoClave = eTipoClave.Actual AndAlso tipoImportacion = enumEjercicioImportacion.Actual) Then

                    valor = String.Empty
                    ' The lookup uses the parsed number, so a field "C01101" finds the row "1101".
                    Dim claveValor = _dsClaveValor.CLAVE_VALOR.FindByCLAVE(codiCampDecimal.ToString)
                    If claveValor IsNot Nothing Then

                        If Not claveValor.IsVALORNull Then
                            valor = claveValor.VALOR
                        End If
                        CambiaValorClave(_idCuest, codiCamp, valor)
                    End If
                End If

            End If

        End While

        'Si hay claves duplicadas no pasan nunca: un cuestionario puedo traer: 1112 y otro 1112bis, con lo que con esto no pasan

        If _infoInstancia.CodiTipus = "PGCN" OrElse _infoInstancia.CodiTipus = "PGCR" Then
            If tipoImportacion = enumEjercicioImportacion.Todo Then
                EstablecerImportacionD2(_idCuest, eTipoImportacionD2.ImportacionActual2Ejer)
            Else
                EstablecerImportacionD2(_idCuest, eTipoImportacionD2.ImportacionActual)
            End If
        End If

        If Not _importacionDesdeDepuracion Then
            GuardaCuestionariosEmpresa(_idCuest.COD_ID_EMPRESA, True)
            DescargaCuestionariosEmpresa(_idCuest.COD_ID_EMPRESA)
            ActualizaGrabado(TipoCuestionario, CifEmpresa, True)
        End If

        DatosIdentificativosImportados = (_infoInstancia.CodiTipus = "CBAN" OrElse _infoInstancia.CodiTipus = "CBAR")

    End Sub
    ''' <summary>
    ''' Fills the questionnaire through the pre-recorded import formulas of the plan, exercise and
    ''' type. Imported values are written only into a duplicate of the form values; each formula is
    ''' evaluated against that duplicate with the questionnaire subtype. Its result reaches the live
    ''' field only when it neither fails to compile nor to evaluate and is not empty, so raw
    ''' imported values never reach the live form directly.
    ''' </summary>
    Public Sub ImportarClavesCuestionarioAnterior()
        Dim valoresPgc As New Dictionary(Of String, String)
        Dim valoresCuestionario As FormulValor
        Dim valoresCuestionarioCopia As FormulValor
        Dim valCampCuestionario As IValorCampExpr
        Dim valoresPgcCampo As IValorCampExpr = Nothing
        Dim resEval As CompiladorExpresiones.eRESULTADO_EVALUACION
        Dim mensaje As String = String.Empty

        ' Se recuperan de las tablas de importación el valor que vendría.
        Dim idImportacion As New IDImportacion
        idImportacion.COD_PLAN_CONTABLE = _idCuest.COD_PLAN_CONTABLE
        idImportacion.COD_EJERCICIO = _idCuest.COD_EJERCICIO
        idImportacion.COD_TIPO_CUESTIONARIO = _idCuest.COD_TIPO_CUESTIONARIO
        idImportacion.COD_TIPO = IDImportacion.eTipoImportacion.PreGrabado
        Dim dsTImportaciones = clsDatosGlobales.ImportadorPregrabado.DameImportacion(idImportacion)
        For Each dr As DSTImportaciones.GTC_T_IMPORTACIONESRow In dsTImportaciones.GTC_T_IMPORTACIONES
            ' Dictionary.Add throws if two import rows share a COD_CLAVE.
            valoresPgc.Add("C" & dr.COD_CLAVE.ToString, dr.EXPRESION)
        Next

        valoresCuestionario = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(_idCuest, True)

        valoresCuestionarioCopia = CType(valoresCuestionario.Duplica, FormulValor)
        ' Reset is applied before the duplicate receives the imported values, so it cannot undo
        ' them.
        valoresCuestionarioCopia.Reset()
        ' Se actualizan los valores del cuestionario a partir de los obtenidos en la importación
        For Each dr As DSTClaveValor.CLAVE_VALORRow In _dsClaveValor.CLAVE_VALOR
            ' Rows are matched by C plus the stored code, so a text code only lands where a field
            ' has exactly that name.
            valCampCuestionario = valoresCuestionarioCopia.GetCamp("C" & dr.CLAVE)
            If valCampCuestionario IsNot Nothing Then
                valCampCuestionario.ValStr = dr.VALOR
            End If
        Next

        ' Se actualizan los valores del cuestionario con los valores de las fórmulas de las tablas de importación
        For Each clave As String In valoresPgc.Keys
            ' Formulas whose field is not in the live form are skipped without being evaluated.
            valCampCuestionario = valoresCuestionario.GetCamp(clave)
            If valCampCuestionario IsNot Nothing Then
                resEval = ReglasFormulas.ExpresionDesglose.EvaluarSubtipo(valoresCuestionarioCopia, valoresPgc(clave), _idCuest.COD_SUBTIPO_CUESTIONARIO, valoresPgcCampo, mensaje)
                If resEval <> CompiladorExpresiones.eRESULTADO_EVALUACION.ErrEval AndAlso
                resEval <> CompiladorExpresiones.eRESULTADO_EVALUACION.ErrCompila AndAlso
                valoresPgcCampo.ValStr <> "" Then

                    valCampCuestionario.ValStr = valoresPgcCampo.ValStr

                End If
            End If
        Next


        If _infoInstancia.CodiTipus = "PGCN" OrElse _infoInstancia.CodiTipus = "PGCR" Then
            ' Marks the D2 import as previous-exercise for PGCN and PGCR; the remaining steps
            ' match the end of ImportarClavesCuestionario.
            EstablecerImportacionD2(_idCuest, eTipoImportacionD2.ImportacionAnterior)
        End If

        If Not _importacionDesdeDepuracion Then
            GuardaCuestionariosEmpresa(_idCuest.COD_ID_EMPRESA, True)
            DescargaCuestionariosEmpresa(_idCuest.COD_ID_EMPRESA)
            ActualizaGrabado(TipoCuestionario, CifEmpresa, True)
        End If

        DatosIdentificativosImportados = (_infoInstancia.CodiTipus = "CBAN" OrElse _infoInstancia.CodiTipus = "CBAR")

    End Sub
    ''' <summary>
    ''' Key 1101 arrives as a ten-character date read as year, month and day at positions 0, 5 and
    ''' 8; its value becomes month and day when that number lies between 101 and 1231, so a value
    ''' ending "-03-31" gives "0331". Key 1201 keeps only its first four characters when they are
    ''' numeric; other lengths are left untouched.
    ''' </summary>
    Private Sub TratarCamposEspeciales(ByRef clave As String, ByRef valor As String, dsClaveValor As DSTClaveValor)
        Select Case clave
            Case "1101" 'Fecha cierre de cuentas
                If valor.Length = 10 Then
                    Dim dia As String
                    Dim mes As String
                    Dim ano As String
                    Dim nuevoValor As String
                    Dim intValor As Integer

                    ano = valor.Substring(0, 4)
                    mes = valor.Substring(5, 2)
                    dia = valor.Substring(8, 2)
                    nuevoValor = mes & dia
                    If IsNumeric(nuevoValor) Then
                        intValor = CType(nuevoValor, Integer)
                        If intValor >= 101 And intValor <= 1231 Then
                            valor = nuevoValor
                        End If

                    End If
                    ' The three parts are stored whether or not the range check accepted the
                    ' value, and ahead of the 1101 row that the caller adds after this returns.
                    dsClaveValor.CLAVE_VALOR.AddCLAVE_VALORRow(ClaveAñoCierreCuentasD2, ano)
                    dsClaveValor.CLAVE_VALOR.AddCLAVE_VALORRow(ClaveMesCierreCuentasD2, mes)
                    dsClaveValor.CLAVE_VALOR.AddCLAVE_VALORRow(ClaveDiaCierreCuentasD2, dia)
                End If

            Case "1201" 'Ejercicio cierre de cuentas
                If valor.Length = 10 Then
                    Dim ano As String
                    ano = valor.Substring(0, 4)
                    If IsNumeric(ano) Then
                        valor = ano
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Drops an "I@" prefix and maps CEUTA_Y_MELILLA to key 2201; other codes pass unchanged.
    ''' </summary>
    Private Function TractaCodiCamp(ByVal codiCamp As String) As String
        Dim codiCampTrac As String

        If codiCamp.StartsWith("I@") Then
            codiCampTrac = codiCamp.Substring(2)
        ElseIf codiCamp = "CEUTA_Y_MELILLA" Then
            codiCampTrac = "2201"
        Else
            codiCampTrac = codiCamp
        End If

        Return codiCampTrac
    End Function

    ''' <summary>
    ''' A null row or a null COD_AGREGADO gives False, sending the value down the amount branch of
    ''' CargaDatosInstancia.
    ''' </summary>
    Private Function EsPorcentaje(filaClave As DSTClaves.GTC_T_CLAVESRow) As Boolean
        If filaClave Is Nothing Then
            Return False
        ElseIf Not filaClave.IsCOD_AGREGADONull AndAlso
                filaClave.COD_AGREGADO = 2 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' True only for an existing row whose IMPORTE is -1; a null row or a null IMPORTE gives False.
    ''' </summary>
    Private Function EsImporte(filaClave As DSTClaves.GTC_T_CLAVESRow) As Boolean
        If filaClave Is Nothing Then
            Return False
        ElseIf Not filaClave.IsIMPORTENull AndAlso
                filaClave.IMPORTE = -1 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Guards every ObtenerCampoValor call, and through it the D2 and CONTAEP helpers, until
    ''' CargaDatosInstancia has finished successfully.
    ''' </summary>
    Private Sub CompruebaDatosCargados()
        If Not _datosCuestionarioCargados Then
            Throw New Exception(My.Resources.Missatges.DatosCuestionarioNoCargados)
        End If
    End Sub
    ''' <summary>
    ''' Classifies each key of the plan and questionnaire type into infoClaves. A row without a
    ''' previous key marks its key Todas only if it is not yet classified. A row with one marks its
    ''' own key Actual and the previous key Anterior, overwriting earlier entries, so for a key that
    ''' is both, the last row read decides.
    ''' </summary>
    Private Sub CargarMetadatosClaves(ByVal idCuest As IDInstCuest, ByVal importadorClaves As IClaves)
        Dim idClave As New IDClaves
        idClave.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        idClave.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO

        Dim dsClaves = importadorClaves.DameClaves(idClave)

        Dim claveActual As Decimal
        Dim claveAnterior As Decimal

        For Each filaClave In dsClaves.GTC_T_CLAVES
            claveActual = filaClave.COD_CLAVE
            If filaClave.IsCOD_CLAVE_ANTERIORNull Then
                If Not infoClaves.ContainsKey(claveActual) Then
                    infoClaves.Add(claveActual, eTipoClave.Todas)
                End If
            Else
                claveAnterior = filaClave.COD_CLAVE_ANTERIOR

                If infoClaves.ContainsKey(claveActual) Then
                    infoClaves(claveActual) = eTipoClave.Actual
                Else
                    infoClaves.Add(claveActual, eTipoClave.Actual)
                End If
                If infoClaves.ContainsKey(claveAnterior) Then
                    infoClaves(claveAnterior) = eTipoClave.Anterior
                Else
                    infoClaves.Add(claveAnterior, eTipoClave.Anterior)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Splitting on commas gives two parts only for exactly one comma: "1,5" is True, while
    ''' "1,234,5" and "15" are False.
    ''' </summary>
    Private Function ContieneSoloUnaComa(ByVal valor As String) As Boolean
        Dim separador As Char() = {","c} 'Se separa por las comas
        Dim cantidad As String() = valor.Split(separador)
        If cantidad.Length = 2 Then
            Return True
        End If

        Return False
    End Function
End Class
