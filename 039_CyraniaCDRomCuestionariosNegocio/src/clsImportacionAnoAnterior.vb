' Copies values from a company's questionnaire for the previous fiscal period into the
' questionnaire currently open for review. CargarCuestionarioAnterior has the injected importer
' load the earlier data, either from a given path or by an identifier whose COD_EJERCICIO is one
' less. It copies every key/value pair into a new DSTInstCuestCDRom and binds that dataset to a
' FormulValor. ImportarDatosCuestionarioAnterior evaluates each configured import expression
' against that FormulValor and writes the results into the current one.
' ObtenerDatosCuestionarioAnterior only reads the company CIF from it.
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion
Imports Galvelor.AlviLia
Imports Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Galvelor.alviLia.CompiladorExpresiones
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.CDRom.Comunes.Utils

Public Class clsImportacionAnoAnterior

    Private _importadorCuestionarios As IImportadorCuestionarios
    Private _importadorClaves As IClaves
    ''' <summary>
    ''' When True the caller is the review screen itself, so ImportarDatosCuestionarioAnterior skips
    ''' saving and unloading the company's questionnaires.
    ''' </summary>
    Private _importacionDesdeDepuracion As Boolean

    Public Sub New(ByVal importadorCuestionarios As IImportadorCuestionarios, _
                   ByVal importadorClaves As IClaves, _
                   ByVal importacionDesdeDepuracion As Boolean)

        _importadorCuestionarios = importadorCuestionarios
        _importadorClaves = importadorClaves
        _importacionDesdeDepuracion = importacionDesdeDepuracion

    End Sub

    ''' <summary>
    ''' Loads the whole previous questionnaire just to read one field; CIF is cleared first so the
    ''' caller gets an empty string when that field is absent.
    ''' </summary>
    Public Sub ObtenerDatosCuestionarioAnterior(ByVal idCuest As IDInstCuest, ByVal rutaAnterior As String, ByRef CIF As String)

        CIF = String.Empty

        Dim formulValorAnterior As FormulValor
        Dim valCmp As IValorCampExpr

        formulValorAnterior = CargarCuestionarioAnterior(idCuest, rutaAnterior)

        valCmp = formulValorAnterior.GetCamp(clsDatosGlobales.ClaveCifEmpresa)

        If valCmp IsNot Nothing Then CIF = valCmp.ValStr

    End Sub

    ''' <summary>
    ''' Only fields listed in the previous-year import definitions for this plan, period and
    ''' questionnaire type are touched. Each one is overwritten, whatever its current value, when
    ''' its expression evaluates successfully.
    ''' </summary>
    Public Sub ImportarDatosCuestionarioAnterior(ByVal idCuest As IDInstCuest, ByVal rutaAnterior As String)

        Dim dicImportar As New Dictionary(Of String, String)
        Dim formulValorActual As FormulValor
        Dim formulValorAnterior As FormulValor
        Dim valCmp As IValorCampExpr

        Dim valorAnterior As IValorCampExpr = Nothing

        Dim resultadoExp As eRESULTADO_EVALUACION
        Dim accion As String = String.Empty

        ' Obtener Datos a importar
        Dim filtro As New IDImportacion
        filtro.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        filtro.COD_EJERCICIO = idCuest.COD_EJERCICIO
        filtro.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        filtro.COD_TIPO = IDImportacion.eTipoImportacion.AnioAnterior

        Dim dtImportacion As DSTImportaciones = clsDatosGlobales.ImportadorPregrabado.DameImportacion(filtro)

        For Each dr As DSTImportaciones.GTC_T_IMPORTACIONESRow In dtImportacion.GTC_T_IMPORTACIONES
            ' Keys are built as "C" plus the numeric code so they match FormulValor field names,
            ' e.g. COD_CLAVE 120 becomes "C120"; a repeated code makes Dictionary.Add throw.
            dicImportar.Add("C" & dr.COD_CLAVE.ToString, dr.EXPRESION)
        Next

        ' Dataset con los datos del Cuestionario Anterior
        formulValorAnterior = CargarCuestionarioAnterior(idCuest, rutaAnterior)

        ' Objeto FormulValor del Cuestionario en depuración
        formulValorActual = singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

        For Each clave As String In dicImportar.Keys

            ' Definitions whose field does not exist in the current questionnaire are skipped.
            valCmp = formulValorActual.GetCamp(clave)

            If valCmp IsNot Nothing Then

                ' The expression is evaluated against the previous period's values for the current
                ' subtype. ERROR and NA leave the current field unchanged; any other result copies
                ' the value read from valorAnterior as a string.
                resultadoExp = ExpresionDesglose.EvaluarSubtipo(formulValorAnterior, dicImportar(clave), idCuest.COD_SUBTIPO_CUESTIONARIO, valorAnterior, accion)

                If resultadoExp <> eRESULTADO_EVALUACION.ERROR And resultadoExp <> eRESULTADO_EVALUACION.NA Then

                    valCmp.ValStr = valorAnterior.ValStr

                End If
            End If

        Next

        ' Establecer el tipo de importacion
        clsCuestionario.EstablecerImportacionCB(idCuest, clsCuestionario.eTipoImportacionCB.ImportacionAnterior)

        ' Outside the review flow the changes are persisted immediately, the company's
        ' questionnaires are released from memory and the configuration is marked as recorded.
        If Not _importacionDesdeDepuracion Then
            clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, True)
            clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)
            clsConfigurador.ActualizaGrabado(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa, True)
        End If

        clsDatosGlobales.DatosIdentificativosImportados = True

    End Sub

    ''' <summary>
    ''' For an identifier with ejercicio N, both the lookup id and the single questionnaire row use
    ''' ejercicio N-1, with the same quarter, plan, type and subtype.
    ''' </summary>
    Private Function CargarCuestionarioAnterior(ByVal idCuest As IDInstCuest, ByVal rutaAnterior As String) As FormulValor

        Dim dsDepAnterior As New DSTInstCuestCDRom
        Dim filaCuestAnterior As DSTInstCuestCDRom.CDROM_INST_CUESTIONARIOSRow

        Dim idCuestAnterior As IDInstCuest

        idCuestAnterior.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
        idCuestAnterior.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        idCuestAnterior.COD_EJERCICIO = idCuest.COD_EJERCICIO - 1
        idCuestAnterior.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
        idCuestAnterior.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        idCuestAnterior.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO

        ' A non-empty path takes precedence; the computed previous-period identifier is used only
        ' when no path is given.
        If rutaAnterior <> String.Empty Then
            _importadorCuestionarios.CargaDatosCuestionarioRuta(rutaAnterior)
        Else
            _importadorCuestionarios.CargaDatosCuestionario(idCuestAnterior)
        End If

        ' Creamos la fila del DataSet
        filaCuestAnterior = dsDepAnterior.CDROM_INST_CUESTIONARIOS.NewCDROM_INST_CUESTIONARIOSRow

        filaCuestAnterior.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
        filaCuestAnterior.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        filaCuestAnterior.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
        filaCuestAnterior.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        filaCuestAnterior.COD_EJERCICIO = idCuest.COD_EJERCICIO - 1
        filaCuestAnterior.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
        filaCuestAnterior.SITU = 0

        ' La añadimos
        dsDepAnterior.CDROM_INST_CUESTIONARIOS.AddCDROM_INST_CUESTIONARIOSRow(filaCuestAnterior)

        ' Cargamos las claves del cuestionario
        CargarClaves(idCuestAnterior, dsDepAnterior)

        _importadorCuestionarios.DescargaDatosCuestionario()

        ' The FormulValor for the previous-period id is pointed at the in-memory dataset, with
        ' COD_CLAVE as field name and VALOR as value of CDROM_INST_CLAVES.
        Dim formulValor As FormulValor = clsDatosGlobales.Cuestionario.DameFormulValor(idCuestAnterior)
        formulValor.SetDataset(dsDepAnterior, dsDepAnterior.CDROM_INST_CLAVES.TableName, dsDepAnterior.CDROM_INST_CLAVES.COD_CLAVEColumn.ColumnName, dsDepAnterior.CDROM_INST_CLAVES.VALORColumn.ColumnName)

        Return formulValor

    End Function

    ''' <summary>
    ''' Copies every key/value pair the importer currently holds into CDROM_INST_CLAVES, tagging
    ''' each row with idCuest's identifying columns; a count of zero adds no rows.
    ''' </summary>
    Private Sub CargarClaves(ByVal idCuest As IDInstCuest, ByVal dsDep As DSTInstCuestCDRom)
        Dim idClaves As IDClaves
        Dim dsClaves As DSTClaves
        Dim filaClave As DSTClaves.GTC_T_CLAVESRow
        Dim filaCuestClave As DSTInstCuestCDRom.CDROM_INST_CLAVESRow
        Dim cod_clave As String
        Dim valor As String
        Dim cod_gtc_t_clave As Decimal
        ' The separator and numFormat both come from the UI culture, so the replaced text parses
        ' and formats consistently.
        Dim decimalSeparator As String = System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.CurrencyDecimalSeparator
        Dim numFormat As IFormatProvider = System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat

        idClaves = New IDClaves

        idClaves.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        idClaves.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO

        dsClaves = clsDatosGlobales.ImportadorClaves.DameClaves(idClaves)

        cod_clave = String.Empty
        valor = String.Empty

        For i As Integer = 0 To _importadorCuestionarios.ObtenerNumCampoValor() - 1

            _importadorCuestionarios.ObtenerCampoValor(i, cod_clave, valor)

            'Actualizamos el clave - valor dentro del dataset de depuracion
            filaCuestClave = dsDep.CDROM_INST_CLAVES.NewCDROM_INST_CLAVESRow
            filaCuestClave.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
            filaCuestClave.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
            filaCuestClave.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
            filaCuestClave.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
            filaCuestClave.COD_EJERCICIO = idCuest.COD_EJERCICIO
            filaCuestClave.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
            filaCuestClave.COD_CLAVE = cod_clave

            'Mira si el valor tiene formato decimal para darle el formato del producto (por defecto es con coma decimal)
            If IsNumeric(valor) Then

                ' TryParse overwrites cod_gtc_t_clave on every call, with 0 when the code is not
                ' numeric, so no value carries over from a previous iteration.
                Decimal.TryParse(cod_clave, cod_gtc_t_clave)
                filaClave = dsClaves.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(idCuest.COD_PLAN_CONTABLE, idCuest.COD_TIPO_CUESTIONARIO, cod_gtc_t_clave)

                If valor.Contains(".") Or valor.Contains(",") Then

                    If EsImporte(filaClave) Or EsPorcentaje(filaClave) Then

                        ' A point is turned into the culture separator, then the number is rounded
                        ' to zero decimals with halves going away from zero. Example with a comma
                        ' culture: "1234.5" becomes "1234,5", parses as 1234.5 and is stored as
                        ' "1235"; "-2,5" becomes "-3".
                        valor = Convert.ToString(Math.Round(Convert.ToDecimal(valor.Replace(".", decimalSeparator), numFormat), MidpointRounding.AwayFromZero), numFormat)

                    End If
                End If
            End If

            filaCuestClave.VALOR = valor

            dsDep.CDROM_INST_CLAVES.AddCDROM_INST_CLAVESRow(filaCuestClave)
        Next

    End Sub

    ''' <summary>
    ''' True only for a found key row with a non-null COD_AGREGADO equal to 2; a missing row yields
    ''' False.
    ''' </summary>
    Private Function EsPorcentaje(ByVal filaClave As DSTClaves.GTC_T_CLAVESRow) As Boolean
        Dim devolver As Boolean

        If filaClave Is Nothing Then
            devolver = False
        ElseIf Not filaClave.IsCOD_AGREGADONull AndAlso filaClave.COD_AGREGADO = 2 Then
            devolver = True
        Else
            devolver = False
        End If

        Return devolver
    End Function

    ''' <summary>
    ''' True only for a found key row with a non-null IMPORTE equal to -1; a missing row yields
    ''' False.
    ''' </summary>
    Private Function EsImporte(ByVal filaClave As DSTClaves.GTC_T_CLAVESRow) As Boolean
        Dim devolver As Boolean

        If filaClave Is Nothing Then
            devolver = False
        ElseIf Not filaClave.IsIMPORTENull AndAlso filaClave.IMPORTE = -1 Then
            devolver = True
        Else
            devolver = False
        End If

        Return devolver

    End Function

End Class
