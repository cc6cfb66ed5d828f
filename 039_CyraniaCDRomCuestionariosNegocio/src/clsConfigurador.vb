' Reads and updates per-company settings for the annual (CBA) and quarterly (CBT) questionnaires,
' all held in a typed DSTConfigCuestionarios dataset whose rows are keyed by CIF. Most public
' operations follow the same path: fetch the dataset through DameConfiguracion, locate the
' company's DATOS_EMPRESA row with LocalizaFilaEmpresa, and throw a resource message if the row is
' missing (CreaEmpresa throws if it is present). They then read columns or change rows and hand
' the whole dataset back to GuardaConfiguracion. Readers substitute defaults for null columns
' (False, zero, Date.MinValue, page 1), while writers add any missing detail row before setting
' values. CBA keeps one set of basic and complementary counts, while CBT keeps basic counts for
' each of quarters 1 to 4 plus four quarter dates and a current quarter.
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils

''' <summary>
''' Has only Shared members and no fields, so no state survives between calls here; every method
''' creates its own ConfiguradorCuestionarios to load or store the dataset.
''' </summary>
Public Class clsConfigurador
    ''' <summary>
    ''' Devuelve la configuración del año anterior del cuestionario de tipo <paramref name="tipoCuestionario"></paramref>.
    ''' </summary>
    ''' <remarks>Si no se puede obtener, devuelve Nothing</remarks>
    Public Shared Function DameConfiguracionAnterior(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario) As DSTConfigCuestionarios
        ' Unlike DameConfiguracion, any exception from the constructor or from the load is
        ' swallowed here, so the caller must check the result for Nothing.
        Dim ds As DSTConfigCuestionarios
        Dim configurador As ConfiguradorCuestionarios
        Dim anyoCuestionario As Integer
        ' The previous year is the publication constant minus one; for example, a publication year
        ' of 2012 loads the 2011 configuration.
        anyoCuestionario = Constantes.cAnyo_PublicacionCD - 1
        Try
            configurador = New ConfiguradorCuestionarios()
            ds = configurador.DameConfiguracion(tipoCuestionario, anyoCuestionario)
        Catch ex As Exception
            ds = Nothing
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Devuelve la configuración del cuestionario de tipo <paramref name="tipoCuestionario"></paramref>.
    ''' </summary>
    ''' <remarks>Devuelve la misma configuración con la que se arrancó la aplicación si ya se ha accedido antes. Si es la primera vez que se accede, 
    ''' la extrae del fichero de bases de datos correspondiente</remarks>
    Public Shared Function DameConfiguracion(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario) As DSTConfigCuestionarios
        ' No exception handling here, so a load failure reaches the caller; if the loader returns
        ' Nothing, LocalizaFilaEmpresa then yields Nothing and callers report the CIF as absent.
        Dim configurador As ConfiguradorCuestionarios
        configurador = New ConfiguradorCuestionarios()
        Return configurador.DameConfiguracionActual(tipoCuestionario)
    End Function

    ''' <summary>
    ''' Graba la configuración del cuestionario que se pasa por parámetro
    ''' </summary>
    Public Shared Sub GuardaConfiguracion(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal ds As DSTConfigCuestionarios)
        ' The wrapper takes the questionnaire type first, but
        ' ConfiguradorCuestionarios.GuardaConfiguracionActual expects the dataset first, hence the
        ' swapped arguments.
        Dim configurador As ConfiguradorCuestionarios
        configurador = New ConfiguradorCuestionarios()
        configurador.GuardaConfiguracionActual(ds, tipoCuestionario)
    End Sub

#Region "Gestión de empresas"
    ''' <summary>
    ''' Registers a new company: load, refuse a duplicate CIF, add the rows through the private
    ''' overload, then persist. The private helpers never save, so this save is what writes the new
    ''' rows out.
    ''' </summary>
    Public Shared Sub CreaEmpresa(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal cif As String, ByVal codigoAcceso As String)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        ds = DameConfiguracion(tipoCuestionario)
        fila = LocalizaFilaEmpresa(ds, cif)
        ' A row already found for this CIF means the company exists, so the exception is thrown
        ' before anything is added or saved.
        If Not fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFIFicheroExistenteConfiguracion)
        End If
        ' Overload resolution picks the private four-argument CreaEmpresa, which takes the dataset
        ' first.
        CreaEmpresa(ds, tipoCuestionario, cif, codigoAcceso)
        GuardaConfiguracion(tipoCuestionario, ds)
    End Sub
    ''' <summary>
    ''' Returns the annual depuration state through ByRef arguments. Only the first DEPURACION_CBA
    ''' row of the company is read, and the counts are filled only when that row is marked as
    ''' depurated.
    ''' </summary>
    Public Shared Sub DameDepuracionCBA(ByVal cif As String, ByRef esDepurado As Boolean, ByRef basicasCumplidas As Integer, ByRef basicasExplicadas As Integer, ByRef basicasIncumplidas As Integer, _
     ByRef ComplementariasCumplidas As Integer, ByRef ComplementariasExplicadas As Integer, ByRef ComplementariasIncumplidas As Integer)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filasDepuracion() As DSTConfigCuestionarios.DEPURACION_CBARow
        Dim filaDepuracion As DSTConfigCuestionarios.DEPURACION_CBARow
        ' Outputs are reset before the lookup, so the caller's variables hold False and zeros even
        ' when the method throws for an unknown CIF or finds no depuration row.
        esDepurado = False
        basicasCumplidas = 0
        basicasExplicadas = 0
        basicasIncumplidas = 0
        ComplementariasCumplidas = 0
        ComplementariasExplicadas = 0
        ComplementariasIncumplidas = 0

        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBA)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            filasDepuracion = fila.GetDEPURACION_CBARows
            ' With no depuration row, the outputs keep the reset values, which callers cannot tell
            ' apart from a row that has DEPURADO = 0.
            If Not filasDepuracion.Length = 0 Then
                filaDepuracion = filasDepuracion(0)
                If Not filaDepuracion.IsDEPURADONull Then
                    ' Any non-zero DEPURADO counts as depurated, while ActualizaDepuracionCBA
                    ' writes only 1 or 0. Each count column that is null leaves its output at
                    ' zero.
                    If filaDepuracion.DEPURADO <> 0 Then
                        esDepurado = True
                        If Not filaDepuracion.IsREL_BASICAS_CUMPLIDASNull Then basicasCumplidas = CInt(filaDepuracion.REL_BASICAS_CUMPLIDAS)
                        If Not filaDepuracion.IsREL_BASICAS_EXPLICADASNull Then basicasExplicadas = CInt(filaDepuracion.REL_BASICAS_EXPLICADAS)
                        If Not filaDepuracion.IsREL_BASICAS_INCUMPLIDASNull Then basicasIncumplidas = CInt(filaDepuracion.REL_BASICAS_INCUMPLIDAS)

                        If Not filaDepuracion.IsREL_COMPLEMENTARIAS_CUMPLIDASNull Then ComplementariasCumplidas = CInt(filaDepuracion.REL_COMPLEMENTARIAS_CUMPLIDAS)
                        If Not filaDepuracion.IsREL_COMPLEMENTARIAS_EXPLICADASNull Then ComplementariasExplicadas = CInt(filaDepuracion.REL_COMPLEMENTARIAS_EXPLICADAS)
                        If Not filaDepuracion.IsREL_COMPLEMENTARIAS_INCUMPLIDASNull Then ComplementariasIncumplidas = CInt(filaDepuracion.REL_COMPLEMENTARIAS_INCUMPLIDAS)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Quarterly version of DameDepuracionCBA: the trimestre argument picks which group of suffixed
    ''' columns (_1 to _4) is read. For trimestre 2 with DEPURADO_2 = 1 and REL_BASICAS_CUMPLIDAS_2
    ''' = 5, the result is esDepurado True and basicasCumplidas 5, and any null count stays 0.
    ''' </summary>
    Public Shared Sub DameDepuracionCBT(ByVal cif As String, ByVal trimestre As Integer, ByRef esDepurado As Boolean, ByRef basicasCumplidas As Integer, ByRef basicasExplicadas As Integer, ByRef basicasIncumplidas As Integer)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filasDepuracion() As DSTConfigCuestionarios.DEPURACION_CBTRow
        Dim filaDepuracion As DSTConfigCuestionarios.DEPURACION_CBTRow
        ' Reset first, so an unknown CIF, a missing depuration row or a trimestre outside 1 to 4
        ' all leave False and zeros.
        esDepurado = False
        basicasCumplidas = 0
        basicasExplicadas = 0
        basicasIncumplidas = 0
        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            filasDepuracion = fila.GetDEPURACION_CBTRows
            If Not filasDepuracion.Length = 0 Then
                filaDepuracion = filasDepuracion(0)
                Select Case trimestre
                    Case 1
                        ' AndAlso skips reading DEPURADO_1 when it is null, because a typed
                        ' DataRow property throws on a DBNull column.
                        If Not filaDepuracion.IsDEPURADO_1Null AndAlso filaDepuracion.DEPURADO_1 <> 0 Then
                            esDepurado = True
                            If Not filaDepuracion.IsREL_BASICAS_CUMPLIDAS_1Null Then basicasCumplidas = CInt(filaDepuracion.REL_BASICAS_CUMPLIDAS_1)
                            If Not filaDepuracion.IsREL_BASICAS_EXPLICADAS_1Null Then basicasExplicadas = CInt(filaDepuracion.REL_BASICAS_EXPLICADAS_1)
                            If Not filaDepuracion.IsREL_BASICAS_INCUMPLIDAS_1Null Then basicasIncumplidas = CInt(filaDepuracion.REL_BASICAS_INCUMPLIDAS_1)
                        End If
                    Case 2
                        If Not filaDepuracion.IsDEPURADO_2Null AndAlso filaDepuracion.DEPURADO_2 <> 0 Then
                            esDepurado = True
                            If Not filaDepuracion.IsREL_BASICAS_CUMPLIDAS_2Null Then basicasCumplidas = CInt(filaDepuracion.REL_BASICAS_CUMPLIDAS_2)
                            If Not filaDepuracion.IsREL_BASICAS_EXPLICADAS_2Null Then basicasExplicadas = CInt(filaDepuracion.REL_BASICAS_EXPLICADAS_2)
                            If Not filaDepuracion.IsREL_BASICAS_INCUMPLIDAS_2Null Then basicasIncumplidas = CInt(filaDepuracion.REL_BASICAS_INCUMPLIDAS_2)
                        End If
                    Case 3
                        If Not filaDepuracion.IsDEPURADO_3Null AndAlso filaDepuracion.DEPURADO_3 <> 0 Then
                            esDepurado = True
                            If Not filaDepuracion.IsREL_BASICAS_CUMPLIDAS_3Null Then basicasCumplidas = CInt(filaDepuracion.REL_BASICAS_CUMPLIDAS_3)
                            If Not filaDepuracion.IsREL_BASICAS_EXPLICADAS_3Null Then basicasExplicadas = CInt(filaDepuracion.REL_BASICAS_EXPLICADAS_3)
                            If Not filaDepuracion.IsREL_BASICAS_INCUMPLIDAS_3Null Then basicasIncumplidas = CInt(filaDepuracion.REL_BASICAS_INCUMPLIDAS_3)
                        End If
                    Case 4
                        If Not filaDepuracion.IsDEPURADO_4Null AndAlso filaDepuracion.DEPURADO_4 <> 0 Then
                            esDepurado = True
                            If Not filaDepuracion.IsREL_BASICAS_CUMPLIDAS_4Null Then basicasCumplidas = CInt(filaDepuracion.REL_BASICAS_CUMPLIDAS_4)
                            If Not filaDepuracion.IsREL_BASICAS_EXPLICADAS_4Null Then basicasExplicadas = CInt(filaDepuracion.REL_BASICAS_EXPLICADAS_4)
                            If Not filaDepuracion.IsREL_BASICAS_INCUMPLIDAS_4Null Then basicasIncumplidas = CInt(filaDepuracion.REL_BASICAS_INCUMPLIDAS_4)
                        End If
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Outputs the four quarter dates stored for the company, with Date.MinValue for each quarter
    ''' that has no date. TieneFechasGrabadas relies on that value to detect a missing date.
    ''' </summary>
    Public Shared Sub DameFechasTrimestres(ByVal cif As String, ByRef fechaTrimestre1 As Date, ByRef fechaTrimestre2 As Date, ByRef fechaTrimestre3 As Date, ByRef fechaTrimestre4 As Date)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filaConfig As DSTConfigCuestionarios.DATOS_ESPECIFICOS_CBTRow
        fechaTrimestre1 = Date.MinValue
        fechaTrimestre2 = Date.MinValue
        fechaTrimestre3 = Date.MinValue
        fechaTrimestre4 = Date.MinValue
        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            ' The dates live in DATOS_ESPECIFICOS_CBT, fetched by its own CIF key rather than
            ' through the company row. If that row is absent, all four outputs stay Date.MinValue.
            filaConfig = ds.DATOS_ESPECIFICOS_CBT.FindByCIF(cif)
            If Not filaConfig Is Nothing Then
                ' Stored values are strings (written as dd/MM/yyyy by ActualizaFechasTrimestres)
                ' and Fechas.Cadena2Fecha turns them back into dates.
                If Not filaConfig.IsFECHA_TRIMESTRE_1Null Then fechaTrimestre1 = Fechas.Cadena2Fecha(filaConfig.FECHA_TRIMESTRE_1)
                If Not filaConfig.IsFECHA_TRIMESTRE_2Null Then fechaTrimestre2 = Fechas.Cadena2Fecha(filaConfig.FECHA_TRIMESTRE_2)
                If Not filaConfig.IsFECHA_TRIMESTRE_3Null Then fechaTrimestre3 = Fechas.Cadena2Fecha(filaConfig.FECHA_TRIMESTRE_3)
                If Not filaConfig.IsFECHA_TRIMESTRE_4Null Then fechaTrimestre4 = Fechas.Cadena2Fecha(filaConfig.FECHA_TRIMESTRE_4)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Overwrites all four quarter dates at once, creating the company's DATOS_ESPECIFICOS_CBT row
    ''' first if needed, then saves the CBT dataset.
    ''' </summary>
    Public Shared Sub ActualizaFechasTrimestres(ByVal cif As String, ByVal fechaTrimestre1 As Date, ByVal fechaTrimestre2 As Date, ByVal fechaTrimestre3 As Date, ByVal fechaTrimestre4 As Date)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filaConfig As DSTConfigCuestionarios.DATOS_ESPECIFICOS_CBTRow
        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            filaConfig = ds.DATOS_ESPECIFICOS_CBT.FindByCIF(cif)
            ' A company created outside CreaEmpresaCBT may lack this row. Adding it here lets the
            ' assignments below succeed.
            If filaConfig Is Nothing Then
                filaConfig = ds.DATOS_ESPECIFICOS_CBT.NewDATOS_ESPECIFICOS_CBTRow()
                filaConfig.CIF = cif
                ds.DATOS_ESPECIFICOS_CBT.AddDATOS_ESPECIFICOS_CBTRow(filaConfig)
            End If
            ' Quoting the slashes makes them literal instead of the culture's date separator, so 5
            ' March 2011 is always stored as "05/03/2011" whatever the regional settings.
            filaConfig.FECHA_TRIMESTRE_1 = fechaTrimestre1.ToString("dd'/'MM'/'yyyy")
            filaConfig.FECHA_TRIMESTRE_2 = fechaTrimestre2.ToString("dd'/'MM'/'yyyy")
            filaConfig.FECHA_TRIMESTRE_3 = fechaTrimestre3.ToString("dd'/'MM'/'yyyy")
            filaConfig.FECHA_TRIMESTRE_4 = fechaTrimestre4.ToString("dd'/'MM'/'yyyy")
            GuardaConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT, ds)
        End If
    End Sub
    ''' <summary>
    ''' Stores the current quarter for the company, adding its DATOS_ESPECIFICOS_CBT row if missing.
    ''' numTrimestre is written as given, without checking that it lies between 1 and 4.
    ''' </summary>
    Public Shared Sub ActualizaTrimestreActual(ByVal cif As String, ByVal numTrimestre As Integer)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filaConfig As DSTConfigCuestionarios.DATOS_ESPECIFICOS_CBTRow
        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            filaConfig = ds.DATOS_ESPECIFICOS_CBT.FindByCIF(cif)
            If filaConfig Is Nothing Then
                filaConfig = ds.DATOS_ESPECIFICOS_CBT.NewDATOS_ESPECIFICOS_CBTRow()
                filaConfig.CIF = cif
                ds.DATOS_ESPECIFICOS_CBT.AddDATOS_ESPECIFICOS_CBTRow(filaConfig)
            End If
            filaConfig.TRIMESTRE_ACTUAL = numTrimestre
            GuardaConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT, ds)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other readers, this one has no default: a missing specific-data row or a null
    ''' TRIMESTRE_ACTUAL raises its own message instead of returning a value.
    ''' </summary>
    Public Shared Function DameTrimestreActual(ByVal cif As String) As Integer
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filaConfig As DSTConfigCuestionarios.DATOS_ESPECIFICOS_CBTRow
        Dim trimActual As Integer
        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            filaConfig = ds.DATOS_ESPECIFICOS_CBT.FindByCIF(cif)
            ' OrElse makes sure IsTRIMESTRE_ACTUALNull is only called on an existing row.
            If filaConfig Is Nothing OrElse filaConfig.IsTRIMESTRE_ACTUALNull Then
                Throw New Exception(My.Resources.Missatges.EntradaTrimestreActualInexistenteFicheroConfiguracion)
            Else
                trimActual = CInt(filaConfig.TRIMESTRE_ACTUAL)
            End If
        End If
        ' trimActual is only reached after the assignment above, since every other path throws.
        Return trimActual
    End Function

    ''' <summary>
    ''' Writes the annual depuration state, creating the company's DEPURACION_CBA row if none
    ''' exists, and then saves. Only the first depuration row is updated.
    ''' </summary>
    Public Shared Sub ActualizaDepuracionCBA(ByVal cif As String, ByVal esDepurado As Boolean, ByVal basicasCumplidas As Integer, ByVal basicasExplicadas As Integer, ByVal basicasIncumplidas As Integer, _
        ByVal ComplementariasCumplidas As Integer, ByVal ComplementariasExplicadas As Integer, ByVal ComplementariasIncumplidas As Integer)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filaDep As DSTConfigCuestionarios.DEPURACION_CBARow
        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBA)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            If fila.GetDEPURACION_CBARows.Length = 0 Then
                filaDep = ds.DEPURACION_CBA.NewDEPURACION_CBARow()
                filaDep.CIF = cif
                ds.DEPURACION_CBA.AddDEPURACION_CBARow(filaDep)
            Else
                filaDep = fila.GetDEPURACION_CBARows(0)
            End If
            ' DEPURADO is stored as 1 or 0. When the company is not depurated, every count is
            ' forced to zero so no stale figures are kept next to a 0 flag. The parameters are
            ' ByVal, so the caller's variables are not affected.
            If esDepurado Then
                filaDep.DEPURADO = 1
            Else
                filaDep.DEPURADO = 0
                basicasCumplidas = 0
                basicasExplicadas = 0
                basicasIncumplidas = 0
                ComplementariasCumplidas = 0
                ComplementariasExplicadas = 0
                ComplementariasIncumplidas = 0
            End If
            ' All six counts are written in both branches, which also replaces any earlier null
            ' columns with numbers.
            filaDep.REL_BASICAS_CUMPLIDAS = basicasCumplidas
            filaDep.REL_BASICAS_EXPLICADAS = basicasExplicadas
            filaDep.REL_BASICAS_INCUMPLIDAS = basicasIncumplidas

            filaDep.REL_COMPLEMENTARIAS_CUMPLIDAS = ComplementariasCumplidas
            filaDep.REL_COMPLEMENTARIAS_EXPLICADAS = ComplementariasExplicadas
            filaDep.REL_COMPLEMENTARIAS_INCUMPLIDAS = ComplementariasIncumplidas
            GuardaConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBA, ds)
        End If
    End Sub

    ''' <summary>
    ''' Quarterly counterpart of ActualizaDepuracionCBA. The flag and the three basic counts go into
    ''' the columns suffixed with the trimestre number, and the other quarters' columns are left as
    ''' they were.
    ''' </summary>
    Public Shared Sub ActualizaDepuracionCBT(ByVal cif As String, ByVal trimestre As Integer, ByVal esDepurado As Boolean, ByVal basicasCumplidas As Integer, ByVal basicasExplicadas As Integer, ByVal basicasIncumplidas As Integer)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filaDep As DSTConfigCuestionarios.DEPURACION_CBTRow
        Dim depurado As Decimal
        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            If fila.GetDEPURACION_CBTRows.Length = 0 Then
                filaDep = ds.DEPURACION_CBT.NewDEPURACION_CBTRow()
                filaDep.CIF = cif
                ds.DEPURACION_CBT.AddDEPURACION_CBTRow(filaDep)
            Else
                filaDep = fila.GetDEPURACION_CBTRows(0)
            End If
            ' Same rule as the annual version: a non-depurated quarter is stored with flag 0 and
            ' all counts 0. For example, trimestre 3 with esDepurado False writes 0 to DEPURADO_3
            ' and to the three REL_BASICAS_*_3 columns.
            If esDepurado Then
                depurado = 1
            Else
                depurado = 0
                basicasCumplidas = 0
                basicasExplicadas = 0
                basicasIncumplidas = 0
            End If
            ' A trimestre outside 1 to 4 matches no case. The save below still runs, so a
            ' depuration row created just above is persisted with no quarter set.
            Select Case trimestre
                Case 1
                    filaDep.DEPURADO_1 = depurado
                    filaDep.REL_BASICAS_CUMPLIDAS_1 = basicasCumplidas
                    filaDep.REL_BASICAS_EXPLICADAS_1 = basicasExplicadas
                    filaDep.REL_BASICAS_INCUMPLIDAS_1 = basicasIncumplidas
                Case 2
                    filaDep.DEPURADO_2 = depurado
                    filaDep.REL_BASICAS_CUMPLIDAS_2 = basicasCumplidas
                    filaDep.REL_BASICAS_EXPLICADAS_2 = basicasExplicadas
                    filaDep.REL_BASICAS_INCUMPLIDAS_2 = basicasIncumplidas
                Case 3
                    filaDep.DEPURADO_3 = depurado
                    filaDep.REL_BASICAS_CUMPLIDAS_3 = basicasCumplidas
                    filaDep.REL_BASICAS_EXPLICADAS_3 = basicasExplicadas
                    filaDep.REL_BASICAS_INCUMPLIDAS_3 = basicasIncumplidas
                Case 4
                    filaDep.DEPURADO_4 = depurado
                    filaDep.REL_BASICAS_CUMPLIDAS_4 = basicasCumplidas
                    filaDep.REL_BASICAS_EXPLICADAS_4 = basicasExplicadas
                    filaDep.REL_BASICAS_INCUMPLIDAS_4 = basicasIncumplidas
            End Select
            GuardaConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT, ds)
        End If
    End Sub

    ''' <summary>
    ''' True only when the company's GRABADO column holds a non-zero value, and False when it is
    ''' null or 0. An unknown CIF throws instead of returning False.
    ''' </summary>
    Public Shared Function DatosGrabados(ByVal tipocuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal cif As String) As Boolean
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim resultado As Boolean
        ds = DameConfiguracion(tipocuestionario)
        fila = LocalizaFilaEmpresa(ds, cif)
        If Not fila Is Nothing Then
            If fila.IsGRABADONull OrElse fila.GRABADO = 0 Then
                resultado = False
            Else
                resultado = True
            End If
        Else
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Relies on Date.MinValue, which DameFechasTrimestres returns for a missing date. The result
    ''' is True only if all four quarters have a stored date, so three dates out of four still give
    ''' False. An unknown CIF propagates the exception from DameFechasTrimestres.
    ''' </summary>
    Public Shared Function TieneFechasGrabadas(ByVal cif As String) As Boolean
        Dim fechaTrimestre1 As Date
        Dim fechaTrimestre2 As Date
        Dim fechaTrimestre3 As Date
        Dim fechaTrimestre4 As Date
        Dim resultado As Boolean
        DameFechasTrimestres(cif, fechaTrimestre1, fechaTrimestre2, fechaTrimestre3, fechaTrimestre4)
        If fechaTrimestre1 = Date.MinValue OrElse fechaTrimestre2 = Date.MinValue OrElse fechaTrimestre3 = Date.MinValue OrElse fechaTrimestre4 = Date.MinValue Then
            resultado = False
        Else
            resultado = True
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Replaces the CODIGO column first set from codigoAcceso when the company was created, then
    ''' saves the dataset for that questionnaire type.
    ''' </summary>
    Public Shared Sub ActualizaCodigo(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal cif As String, ByVal valor As String)
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        ds = DameConfiguracion(tipoCuestionario)
        fila = LocalizaFilaEmpresa(ds, cif)
        If Not fila Is Nothing Then
            fila.CODIGO = valor
            GuardaConfiguracion(tipoCuestionario, ds)
        Else
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        End If
    End Sub

    ''' <summary>
    ''' Maps the Boolean to 1 or 0 for GRABADO, the value DatosGrabados reads back. It returns True
    ''' after saving and throws on an unknown CIF, so it never returns False.
    ''' </summary>
    Public Shared Function ActualizaGrabado(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal cif As String, ByVal valor As Boolean) As Boolean
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim valorBBDD As Decimal
        If valor Then
            valorBBDD = 1
        Else
            valorBBDD = 0
        End If
        ds = DameConfiguracion(tipoCuestionario)
        fila = LocalizaFilaEmpresa(ds, cif)
        If Not fila Is Nothing Then
            fila.GRABADO = valorBBDD
            GuardaConfiguracion(tipoCuestionario, ds)
            Return True
        Else
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        End If

    End Function

    ''' <summary>
    ''' A null PAGINA_CUESTIONARIO, as on a freshly created company, gives page 1.
    ''' </summary>
    Public Shared Function DamePaginaCuestionario(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal cif As String) As Integer
        Dim pagina As Integer
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim ds As DSTConfigCuestionarios
        ds = DameConfiguracion(tipoCuestionario)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            If fila.IsPAGINA_CUESTIONARIONull Then
                pagina = 1
            Else
                pagina = CInt(fila.PAGINA_CUESTIONARIO)
            End If
        End If
        Return pagina
    End Function

    ''' <summary>
    ''' Stores the page as given, with no range check, and returns True after saving. An unknown CIF
    ''' throws rather than returning False.
    ''' </summary>
    Public Shared Function ActualizaPaginaCuestionario(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal cif As String, ByVal valor As Integer) As Boolean
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        ds = DameConfiguracion(tipoCuestionario)
        fila = LocalizaFilaEmpresa(ds, cif)
        If Not fila Is Nothing Then
            fila.PAGINA_CUESTIONARIO = valor
            GuardaConfiguracion(tipoCuestionario, ds)
            Return True
        Else
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        End If
    End Function

    ''' <summary>
    ''' Always reads the CBA configuration, whatever questionnaire is in use. "N" maps to CBA_Normal
    ''' and "R" to CBA_Reducido, and any other stored code throws SubtipoCuestionarioNoDefinido.
    ''' </summary>
    Public Shared Function DameSubTipoCuestionario(ByVal cif As String) As Enumeraciones.enumSubTipoCuestionario
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim subtipoCuestionario As Enumeraciones.enumSubTipoCuestionario
        ' Every path below either assigns a subtype or throws, so this initial value is never
        ' returned.
        subtipoCuestionario = Nothing
        ds = DameConfiguracion(Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBA)
        fila = LocalizaFilaEmpresa(ds, cif)
        If fila Is Nothing Then
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        Else
            If fila.SUBTIPO_CUESTIONARIO = "N" Then
                subtipoCuestionario = Enumeraciones.enumSubTipoCuestionario.CBA_Normal
            ElseIf fila.SUBTIPO_CUESTIONARIO = "R" Then
                subtipoCuestionario = Enumeraciones.enumSubTipoCuestionario.CBA_Reducido
            Else
                Throw New Exception(My.Resources.Missatges.SubtipoCuestionarioNoDefinido)
            End If
        End If
        Return subtipoCuestionario
    End Function

    ''' <summary>
    ''' Translates the subtype into its stored letter: "N" or "R" for CBA, and "T" for CBT. A
    ''' subtype that does not belong to the given questionnaire throws with a literal message.
    ''' </summary>
    Public Shared Function ActualizaSubTipoCuestionario(ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal cif As String, ByVal valor As Enumeraciones.enumSubTipoCuestionario) As Boolean
        Dim ds As DSTConfigCuestionarios
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim valorBBDD As String
        valorBBDD = String.Empty
        ds = DameConfiguracion(tipoCuestionario)
        fila = LocalizaFilaEmpresa(ds, cif)
        ' The subtype is checked before the row test, so an invalid subtype is reported even when
        ' the CIF is also unknown.
        Select Case tipoCuestionario
            Case Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBA
                Select Case valor
                    Case Enumeraciones.enumSubTipoCuestionario.CBA_Normal
                        valorBBDD = "N"
                    Case Enumeraciones.enumSubTipoCuestionario.CBA_Reducido
                        valorBBDD = "R"
                    Case Else
                        Throw New Exception("Subtipo no válido para cuestionario anual")
                End Select
            Case Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBT
                Select Case valor
                    Case Enumeraciones.enumSubTipoCuestionario.CBT
                        valorBBDD = "T"
                    Case Else
                        Throw New Exception("Subtipo no válido para cuestionario trimestral")
                End Select
        End Select
        ' The letter is written and the dataset saved only once both the subtype and the company
        ' are valid.
        If Not fila Is Nothing Then
            fila.SUBTIPO_CUESTIONARIO = valorBBDD
            GuardaConfiguracion(tipoCuestionario, ds)
            Return True
        Else
            Throw New Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
        End If
    End Function

#End Region

#Region "Funciones privadas auxiliares"

    ''' <summary>
    ''' Central lookup used by every public method. It returns Nothing both when the dataset is
    ''' Nothing and when no DATOS_EMPRESA row has this CIF, and callers treat both cases as an
    ''' unknown company.
    ''' </summary>
    Private Shared Function LocalizaFilaEmpresa(ByVal ds As DSTConfigCuestionarios, ByVal cif As String) As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow
        fila = Nothing
        If Not ds Is Nothing Then
            ' FindByCIF is the typed-dataset primary-key lookup, so each CIF has at most one
            ' company row.
            fila = ds.DATOS_EMPRESA.FindByCIF(cif)
        End If
        Return fila
    End Function

    ''' <summary>
    ''' Same guarded pattern as LocalizaFilaEmpresa, using the DEPURACION_CBA key, which allows at
    ''' most one annual depuration row per CIF.
    ''' </summary>
    Private Shared Function LocalizaFilaDepuracionCBA(ByVal ds As DSTConfigCuestionarios, ByVal cif As String) As DSTConfigCuestionarios.DEPURACION_CBARow
        Dim fila As DSTConfigCuestionarios.DEPURACION_CBARow
        fila = Nothing
        If Not ds Is Nothing Then
            fila = ds.DEPURACION_CBA.FindByCIF(cif)
        End If
        Return fila
    End Function

    ''' <summary>
    ''' Same guarded key lookup for DEPURACION_CBT. The single row per CIF holds all four quarters
    ''' in suffixed columns.
    ''' </summary>
    Private Shared Function LocalizaFilaDepuracionCBT(ByVal ds As DSTConfigCuestionarios, ByVal cif As String) As DSTConfigCuestionarios.DEPURACION_CBTRow
        Dim fila As DSTConfigCuestionarios.DEPURACION_CBTRow
        fila = Nothing
        If Not ds Is Nothing Then
            fila = ds.DEPURACION_CBT.FindByCIF(cif)
        End If
        Return fila
    End Function

    ''' <summary>
    ''' CBA gets the annual set of rows, and every other questionnaire type falls to the CBT branch.
    ''' </summary>
    Private Shared Sub CreaEmpresa(ByVal ds As DSTConfigCuestionarios, ByVal tipoCuestionario As Comunes.Utils.Enumeraciones.enumTipoCuestionario, ByVal cif As String, ByVal codigoAcceso As String)
        If tipoCuestionario = Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBA Then
            CreaEmpresaCBA(ds, cif, codigoAcceso)
        Else
            CreaEmpresaCBT(ds, cif, codigoAcceso)
        End If
    End Sub
    ''' <summary>
    ''' Adds the company row with CIF and access code, then an empty DEPURACION_CBA row. The other
    ''' columns stay null, so readers report not saved (GRABADO), page 1 and not depurated until
    ''' they are set.
    ''' </summary>
    Private Shared Sub CreaEmpresaCBA(ByVal ds As DSTConfigCuestionarios, ByVal cif As String, ByVal codigoAcceso As String)
        Dim filaEmpresa As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filaDepuracionCBA As DSTConfigCuestionarios.DEPURACION_CBARow
        filaEmpresa = ds.DATOS_EMPRESA.NewDATOS_EMPRESARow()
        filaEmpresa.CIF = cif
        filaEmpresa.CODIGO = codigoAcceso
        ' The company row is added before the depuration row that GetDEPURACION_CBARows later
        ' reaches through the shared CIF.
        ds.DATOS_EMPRESA.AddDATOS_EMPRESARow(filaEmpresa)

        filaDepuracionCBA = ds.DEPURACION_CBA.NewDEPURACION_CBARow()
        filaDepuracionCBA.CIF = cif
        ds.DEPURACION_CBA.AddDEPURACION_CBARow(filaDepuracionCBA)
    End Sub
    ''' <summary>
    ''' Adds the company row, a DATOS_ESPECIFICOS_CBT row and an empty DEPURACION_CBT row, all keyed
    ''' by the same CIF. Saving is left to the public CreaEmpresa.
    ''' </summary>
    Private Shared Sub CreaEmpresaCBT(ByVal ds As DSTConfigCuestionarios, ByVal cif As String, ByVal codigoAcceso As String)

        Dim filaEmpresa As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim filaDatosEspecificos As DSTConfigCuestionarios.DATOS_ESPECIFICOS_CBTRow
        Dim filaDepuracionCBT As DSTConfigCuestionarios.DEPURACION_CBTRow

        filaEmpresa = ds.DATOS_EMPRESA.NewDATOS_EMPRESARow()
        filaEmpresa.CIF = cif
        filaEmpresa.CODIGO = codigoAcceso
        ds.DATOS_EMPRESA.AddDATOS_EMPRESARow(filaEmpresa)

        filaDatosEspecificos = ds.DATOS_ESPECIFICOS_CBT.NewDATOS_ESPECIFICOS_CBTRow()
        filaDatosEspecificos.CIF = cif
        ' Setting the current quarter to 1 lets DameTrimestreActual return a value for a new
        ' company instead of throwing. The quarter dates stay null, so TieneFechasGrabadas is
        ' False until ActualizaFechasTrimestres runs.
        filaDatosEspecificos.TRIMESTRE_ACTUAL = 1
        ds.DATOS_ESPECIFICOS_CBT.AddDATOS_ESPECIFICOS_CBTRow(filaDatosEspecificos)

        ' The depuration row starts with all quarter flags null, which DameDepuracionCBT reads as
        ' not depurated with zero counts.
        filaDepuracionCBT = ds.DEPURACION_CBT.NewDEPURACION_CBTRow()
        filaDepuracionCBT.CIF = cif
        ds.DEPURACION_CBT.AddDEPURACION_CBTRow(filaDepuracionCBT)
    End Sub

#End Region

End Class
