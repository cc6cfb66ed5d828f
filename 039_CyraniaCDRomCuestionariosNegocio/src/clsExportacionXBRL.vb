' Writes XBRL instance documents for a CBA questionnaire through one shared Exportacio object,
' either with the questionnaire's key values or with its additional data (rule explanations and a
' validation flag). Both exports follow the same order. They choose the templates by subtype, call
' InicialitzarGeneracioDocument, set field, tuple and processing-instruction values, set the
' company identifier, and end with FinalitzarGeneracioDocument. The key export collects values
' from the debugging manager, completes the staff keys and rewrites special keys before setting
' each one. A type other than CBA, or a subtype other than N or R, throws before anything is
' generated.
Imports Cyrania.CDRom.XBRL.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Comunes.Utils
Imports System.IO
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion
Imports Cyrania.CDRom.Comunes.AccesoRecursos


Public Class clsExportacionXBRL

    Private _idCuest As IDInstCuest
    ''' <summary>
    ''' Replaced in ExportarClavesCuestionario by the description read from tiposCuestionario.xml,
    ''' which names the conversion, template and list-conversion files.
    ''' </summary>
    Private _infoInstancia As DadesTipusQuestionari
    ''' <summary>
    ''' The same exporter serves both exports; each export runs its own full Inicialitzar to
    ''' Finalitzar sequence on it.
    ''' </summary>
    Private _exportadorXBRL As Exportacio

    Public Sub New(ByVal idCuest As IDInstCuest)
        _idCuest = idCuest
        _exportadorXBRL = New Exportacio()
        _infoInstancia = New DadesTipusQuestionari()
    End Sub

    ''' <summary>
    ''' Exports the questionnaire's key values to rutaFicheroSalida, using the files named by the
    ''' XBRL type description.
    ''' </summary>
    Public Sub ExportarClavesCuestionario(ByVal rutaFicheroSalida As String)
        Dim directorio As String = DirectoriosCuestionarios.MetadatosXBRL
        Dim _tiposCuestionario = Path.Combine(directorio, "tiposCuestionario.xml")

        Dim idTipoCuestXbrl As String
        ' CBA with subtype N maps to the XBRL type id CBAN, and CBA with subtype R maps to CBAR;
        ' this id is looked up in tiposCuestionario.xml.
        Select Case _idCuest.COD_TIPO_CUESTIONARIO
            Case "CBA"
                Select Case _idCuest.COD_SUBTIPO_CUESTIONARIO
                    Case "N"
                        idTipoCuestXbrl = "CBAN"
                    Case "R"
                        idTipoCuestXbrl = "CBAR"
                    Case Else
                        Throw New Exception("El subtipo debe ser normal o reducido")
                End Select
            Case Else
                Throw New Exception("El tipo debe ser CBA")
        End Select

        _infoInstancia = _exportadorXBRL.ObtenirInfoDocumentExportar(idTipoCuestXbrl, _tiposCuestionario)
        Dim fichConversion = My.Computer.FileSystem.CombinePath(directorio, _infoInstancia.FitxerConversio)
        Dim plantillaExportacion = My.Computer.FileSystem.CombinePath(directorio, _infoInstancia.PlantillaExportacio)
        Dim ficheroConversionListas = My.Computer.FileSystem.CombinePath(directorio, _infoInstancia.FitxerConversioLlistes)
        ' For a publication year Y, the act period runs from Y-01-01 to Y-12-31 and the ant period
        ' from (Y+1)-01-01 to (Y+1)-12-31, all written as yyyy-MM-dd.
        Dim fec_ini_act As String = Constantes.cAnyo_PublicacionCD.ToString & "-" & "01-01"
        Dim fec_fin_act As String = Constantes.cAnyo_PublicacionCD.ToString & "-" & "12-31"
        Dim fec_ini_ant As String = (Constantes.cAnyo_PublicacionCD + 1).ToString & "-" & "01-01"
        Dim fec_fin_ant As String = (Constantes.cAnyo_PublicacionCD + 1).ToString & "-" & "12-31"

        ' Opens the generation that the value calls below fill and that
        ' FinalitzarGeneracioDocument closes.
        _exportadorXBRL.InicialitzarGeneracioDocument(plantillaExportacion, fichConversion, rutaFicheroSalida, ficheroConversionListas, fec_ini_act, fec_fin_act, fec_ini_ant, fec_fin_ant)

        Dim listaClaves As New Dictionary(Of String, String)
        Dim enumerador As IDictionaryEnumerator = singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(_idCuest, True).GetEnumerator()
        Dim claveValorEnumerado As Galvelor.AlviLia.ValorCampExpr

        While enumerador.MoveNext()
            claveValorEnumerado = CType(enumerador.Value, Galvelor.AlviLia.ValorCampExpr)
            Dim clave As Decimal
            ' Only non-empty values whose name is C followed by a number are kept. The key becomes
            ' the parsed Decimal as text, so C0101 is stored as 101. Two names that parse to the
            ' same number, such as C101 and C0101, make Add throw ArgumentException.
            If claveValorEnumerado.ValStr <> String.Empty AndAlso claveValorEnumerado.Nom.StartsWith("C") AndAlso Decimal.TryParse(claveValorEnumerado.Nom.Substring(1), clave) Then
                listaClaves.Add(clave.ToString(), claveValorEnumerado.ValStr)
            End If
        End While

        ' Runs before the loop, so the zeros it adds are rewritten and exported in the same way as
        ' the collected values.
        AñadirClavesPersonalAsalariado(listaClaves)

        For Each pareja In listaClaves
            Dim clave = pareja.Key
            Dim valor = pareja.Value
            ' May rename the key or rewrite the value by reference; only these locals change, and
            ' the dictionary keeps the original pair.
            TratarCamposEspeciales(clave, valor)
            _exportadorXBRL.EstablirValorCamp(clave, valor, -1)
        Next
        _exportadorXBRL.EstablirValorCamp("IDENTIFICACION", _idCuest.COD_ID_EMPRESA, -1)
        _exportadorXBRL.EstablirIdentificadorEmpresa(_idCuest.COD_ID_EMPRESA)
        _exportadorXBRL.FinalitzarGeneracioDocument()

    End Sub

    ''' <summary>
    ''' Exports the additional data: the application processing instructions, the subtype, the rule
    ''' explanations as tuples, and whether the basic rule set reports any failure.
    ''' </summary>
    Public Sub ExportarDatosAdicionalesCuestionario(ByVal rutaFicheroSalida As String)

        'Carga del documento con los datos adicionales
        Dim nomCol(1) As String
        Dim valors(1) As String

        Dim directorio As String = DirectoriosCuestionarios.MetadatosXBRL

        ' Unlike the key export, this export uses a fixed conversion file, and no list-conversion
        ' file is given, so an empty string is passed.
        Dim ficheroConversion As String = Path.Combine(directorio, "conversionDA.xml")
        Dim plantillaExportacion As String

        Select Case _idCuest.COD_TIPO_CUESTIONARIO
            Case "CBA"
                Select Case _idCuest.COD_SUBTIPO_CUESTIONARIO
                    Case "N"
                        plantillaExportacion = Path.Combine(directorio, "plantillaDAN.xml")
                    Case "R"
                        plantillaExportacion = Path.Combine(directorio, "plantillaDAR.xml")
                    Case Else
                        Throw New Exception("El subtipo debe ser normal o reducido")
                End Select
            Case Else
                Throw New Exception("El tipo debe ser CBA")
        End Select

        Dim ficheroConversionListas As String = ""
        Dim fec_ini_act As String = Constantes.cAnyo_PublicacionCD.ToString & "-" & "01-01"
        Dim fec_fin_act As String = Constantes.cAnyo_PublicacionCD.ToString & "-" & "12-31"
        Dim fec_ini_ant As String = (Constantes.cAnyo_PublicacionCD + 1).ToString & "-" & "01-01"
        Dim fec_fin_ant As String = (Constantes.cAnyo_PublicacionCD + 1).ToString & "-" & "12-31"

        _exportadorXBRL.InicialitzarGeneracioDocument(plantillaExportacion, ficheroConversion, rutaFicheroSalida, ficheroConversionListas, fec_ini_act, fec_fin_act, fec_ini_ant, fec_fin_ant)

        ' Each processing-instruction value carries a trailing space; the version is the
        ' publication year plus one.
        _exportadorXBRL.EstablirInstruccioProcessament("NOMBRE_APLICACION", "CD-ROM-CB ")

        _exportadorXBRL.EstablirInstruccioProcessament("VERSION_APLICACION", (Constantes.cAnyo_PublicacionCD + 1).ToString + " ")

        _exportadorXBRL.EstablirInstruccioProcessament("CODIGO_SECRETO", clsDatosGlobales.CodigoAcceso + " ")

        'Añadimos los campos del UDT a mano
        _exportadorXBRL.EstablirValorCamp("TIPO_CUESTIONARIO", _idCuest.COD_SUBTIPO_CUESTIONARIO, -1)

        _exportadorXBRL.EstablirValorCamp("IMPORTA_DATOS_CONTABLES", "0", -1)

        ' The rules are passed for this questionnaire first; the modifiable dataset is read
        ' afterwards for the explanation rows and the rule-set results.
        singletonGestorDepuracion.Instancia.PasarReglasCuestionario(_idCuest, True, Nothing, False, True)

        Dim dsCuestionarios As DSTInstCuestCDRom = singletonGestorDepuracion.Instancia.DameFormulsGlob.DameDsCuestionariosModificables(_idCuest.COD_ID_EMPRESA)

        nomCol(0) = "CODIGO_REGLA"
        nomCol(1) = "EXPLICACION_REGLA"

        ' Each explanation row becomes one tuple of CODIGO_REGLA and EXPLICACION_REGLA, and a null
        ' explanation is sent as an empty string. The same two arrays are refilled for every row.
        For Each reglaRelacion As DSTInstCuestCDRom.CDROM_EXPLICACION_RELACIONESRow In dsCuestionarios.CDROM_EXPLICACION_RELACIONES
            valors(0) = reglaRelacion.COD_REGLARELACION
            If Not reglaRelacion.IsEXPLICACION_CBNull() Then
                valors(1) = reglaRelacion.EXPLICACION_CB
            Else
                valors(1) = String.Empty
            End If

            _exportadorXBRL.EstablirValorsTupla(nomCol, valors)
        Next

        Dim conjunto As ReglasFormulas.ConjuntoReglas = singletonGestorDepuracion.Instancia.ObtenerConjuntoCuestionario(_idCuest, clsDatosGlobales.ConjuntoReglasBasicas, False)
        ' The basic rule set's id completes the composite key of the results row for this
        ' questionnaire.
        Dim resultadoConjunto = dsCuestionarios.CDROM_RESULTADO_CONJUNTOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTREID_CONJUNTO(_idCuest.COD_ID_EMPRESA,
                                                                                                                                                                                               _idCuest.COD_TIPO_CUESTIONARIO,
                                                                                                                                                                                               _idCuest.COD_SUBTIPO_CUESTIONARIO,
                                                                                                                                                                                               New Decimal(_idCuest.COD_PLAN_CONTABLE),
                                                                                                                                                                                               New Decimal(_idCuest.COD_EJERCICIO),
                                                                                                                                                                                               New Decimal(_idCuest.COD_TRIMESTRE),
                                                                                                                                                                                               New Decimal(conjunto.datos.iIdConjunto))
        ' INCUMPLE_VALIDACIONES is true only when the results row exists and has at least one
        ' REGRELS child row; a missing row counts as false.
        If resultadoConjunto IsNot Nothing Then
            If resultadoConjunto.GetCDROM_RESULTADO_REGRELSRows.Length > 0 Then
                _exportadorXBRL.EstablirValorCamp("INCUMPLE_VALIDACIONES", "true", -1)
            Else
                _exportadorXBRL.EstablirValorCamp("INCUMPLE_VALIDACIONES", "false", -1)
            End If

        Else
            _exportadorXBRL.EstablirValorCamp("INCUMPLE_VALIDACIONES", "false", -1)
        End If

        _exportadorXBRL.EstablirValorCamp("IDENTIFICACION", _idCuest.COD_ID_EMPRESA, -1)
        _exportadorXBRL.EstablirIdentificadorEmpresa(_idCuest.COD_ID_EMPRESA)

        _exportadorXBRL.FinalitzarGeneracioDocument()
    End Sub

    ''' <summary>
    ''' Adjusts one key/value pair by reference. Key 2202 with a numeric value of 18 is renamed
    ''' CEUTA_Y_MELILLA and keeps its value. Key 1101, holding MMDD or MDD, becomes a yyyy-MM-dd
    ''' date. Key 1201, when numeric, gets -01-01 appended.
    ''' </summary>
    Private Sub TratarCamposEspeciales(ByRef clave As String, ByRef valor As String)
        Select Case clave
            Case "2202"
                If IsNumeric(valor) AndAlso CInt(valor) = 18 Then
                    clave = "CEUTA_Y_MELILLA"
                End If
            Case "1101"
                If IsNumeric(valor) Then
                    Dim fechaNumerica = CInt(valor)
                    ' The last two digits are the day and the rest is the month, padded to two
                    ' digits. Months before July take the publication year plus one, and later
                    ' months take the publication year. For example, 930 gives Y-09-30, while 315
                    ' gives (Y+1)-03-15.
                    If 101 <= fechaNumerica AndAlso fechaNumerica <= 1231 Then
                        Dim posDia = valor.Length - 2
                        Dim dia = valor.Substring(posDia, 2)
                        Dim mes = valor.Substring(0, posDia).PadLeft(2, "0"c)
                        Dim año As Integer
                        If CInt(mes) < 7 Then
                            año = Constantes.cAnyo_PublicacionCD + 1
                        Else
                            año = Constantes.cAnyo_PublicacionCD
                        End If
                        valor = CStr(año) & "-" & mes & "-" & dia
                    End If
                End If

            Case "1201"
                If IsNumeric(valor) Then
                    valor &= "-01-01"
                End If
        End Select
        ' Runs after the Select, so it tests the possibly renamed key. A value whose key is listed
        ' as a CNAE key is left-padded to four digits, so 123 becomes 0123.
        If clsDatosGlobales.ListaClavesCnae.Contains("C" + clave) Then
            valor = valor.PadLeft(4, "0"c)
        End If
    End Sub

    ''' <summary>
    ''' Completes the staff keys in place and never overwrites a value. Each of the pairs 4120/4121,
    ''' 4122/4123, 41209/41219 and 41229/41239 gets its missing partner as 0. The totals 4101/41019
    ''' and 4102/41029 are then added as 0 when any key of the first or second column of those pairs
    ''' is present.
    ''' </summary>
    Private Sub AñadirClavesPersonalAsalariado(ByRef listaClaves As Dictionary(Of String, String))
        If listaClaves.ContainsKey("4120") AndAlso Not listaClaves.ContainsKey("4121") Then
            listaClaves.Add("4121", "0")
        End If
        If listaClaves.ContainsKey("4121") AndAlso Not listaClaves.ContainsKey("4120") Then
            listaClaves.Add("4120", "0")
        End If
        If listaClaves.ContainsKey("4122") AndAlso Not listaClaves.ContainsKey("4123") Then
            listaClaves.Add("4123", "0")
        End If
        If listaClaves.ContainsKey("4123") AndAlso Not listaClaves.ContainsKey("4122") Then
            listaClaves.Add("4122", "0")
        End If
        ' Checked after the pairs are completed, so the added partners count here. With only 4122
        ' present, 4123, 4101 and 4102 are all added as 0.
        If listaClaves.ContainsKey("4120") OrElse listaClaves.ContainsKey("4122") Then
            If Not listaClaves.ContainsKey("4101") Then
                listaClaves.Add("4101", "0")
            End If
        End If
        If listaClaves.ContainsKey("4121") OrElse listaClaves.ContainsKey("4123") Then
            If Not listaClaves.ContainsKey("4102") Then
                listaClaves.Add("4102", "0")
            End If
        End If
        If listaClaves.ContainsKey("41209") AndAlso Not listaClaves.ContainsKey("41219") Then
            listaClaves.Add("41219", "0")
        End If
        If listaClaves.ContainsKey("41219") AndAlso Not listaClaves.ContainsKey("41209") Then
            listaClaves.Add("41209", "0")
        End If
        If listaClaves.ContainsKey("41229") AndAlso Not listaClaves.ContainsKey("41239") Then
            listaClaves.Add("41239", "0")
        End If
        If listaClaves.ContainsKey("41239") AndAlso Not listaClaves.ContainsKey("41229") Then
            listaClaves.Add("41229", "0")
        End If
        If listaClaves.ContainsKey("41209") OrElse listaClaves.ContainsKey("41229") Then
            If Not listaClaves.ContainsKey("41019") Then
                listaClaves.Add("41019", "0")
            End If
        End If
        If listaClaves.ContainsKey("41219") OrElse listaClaves.ContainsKey("41239") Then
            If Not listaClaves.ContainsKey("41029") Then
                listaClaves.Add("41029", "0")
            End If
        End If
    End Sub

End Class
