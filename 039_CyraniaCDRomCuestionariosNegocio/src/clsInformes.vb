' Produces PDF reports for a questionnaire instance and checks whether an existing report file is
' locked. GeneraInforme maps each report type to a fixed file name in the target folder. It then
' builds a typed DataSet through the private builders, or takes the help text straight from the
' parameter dictionary, and passes the result to clsInformesPDF, which writes the file. The
' broken-rules builder asks the debugging manager singleton for test results, rules, explanations
' and field values, and both DataSet builders add one header row describing questionnaire type,
' period and company. FicheroInformeBloqueado uses the same file names, so the two must change
' together.
Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports Galvelor.AlviLia
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsDatosGlobales
Imports gestorDepuracion = Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.singletonGestorDepuracion

Public Class clsInformes
  ''' <summary>
  ''' The alias has the same underlying value as PDF, so callers using either spelling reach the
  ''' same code.
  ''' </summary>
  Public Enum eFormatoInforme
    PDF
    ' Otra grafía de los llamadores
    ePDF = PDF
  End Enum

  ''' <summary>
  ''' Each alias shares the value of RelacionesIncumplidas, so it is handled by that Case in both
  ''' public methods.
  ''' </summary>
  Public Enum eTipoInforme
    RelacionesIncumplidas
    Sugerencias
    AyudaDepuracion
    ' Otras grafías de los llamadores
    eInformeRelacionesIncumplidas = RelacionesIncumplidas
    verificacion = RelacionesIncumplidas
  End Enum

  ''' <summary>
  ''' Returns True only when the report file exists and opening it for writing throws an
  ''' IOException. A missing file returns False. Other exception types are not caught and reach the
  ''' caller.
  ''' </summary>
  Public Shared Function FicheroInformeBloqueado(ByVal tipoInforme As eTipoInforme, ByVal formato As eFormatoInforme, ByVal rutaDestino As String) As Boolean
    Dim fs As FileStream = Nothing
    Dim rutaInforme As String = String.Empty

    Try
      Select Case tipoInforme
        Case eTipoInforme.RelacionesIncumplidas
          rutaInforme = Path.Combine(rutaDestino, "informeRelaciones." & formato.ToString)
        Case eTipoInforme.Sugerencias
          rutaInforme = Path.Combine(rutaDestino, "sugerencias." & formato.ToString)
        Case eTipoInforme.AyudaDepuracion
          rutaInforme = Path.Combine(rutaDestino, "ayudaDepuracion." & formato.ToString)
      End Select

      If IO.File.Exists(rutaInforme) Then
        fs = File.OpenWrite(rutaInforme)
      End If
      Return False
    Catch ex As System.IO.IOException
      Return True
    Finally
      If Not fs Is Nothing Then
        fs.Close()
      End If
    End Try
  End Function

  ''' <summary>
  ''' Returns the full path of the generated report, or String.Empty if no file exists at that path
  ''' after generation. The target folder is created when it is missing.
  ''' </summary>
  Public Shared Function GeneraInforme(ByVal tipoInforme As eTipoInforme, ByVal formato As eFormatoInforme, ByVal idCuest As IDInstCuest, ByVal rutaDestino As String, otrosParametros As Dictionary(Of String, String)) As String
    Dim rutaInforme As String = String.Empty
    Dim textoAyuda As String = String.Empty

    If Not Directory.Exists(rutaDestino) Then
      Directory.CreateDirectory(rutaDestino)
    End If

    Select Case tipoInforme
      Case eTipoInforme.RelacionesIncumplidas
        rutaInforme = Path.Combine(rutaDestino, "informeRelaciones." & formato.ToString)
        File.Exists(rutaInforme)
        Dim dtsReglasIncumplidas As InformesCuestionarios.DSTReglasIncumplidas2 = clsInformes.ObtenerDsRelacionesIncumplidas(idCuest)
        clsInformesPDF.ObtenerReportRelacionesIncumplidas(dtsReglasIncumplidas, rutaInforme)
      Case eTipoInforme.Sugerencias
        rutaInforme = Path.Combine(rutaDestino, "sugerencias." & formato.ToString)
        File.Exists(rutaInforme)

        Dim dsSugerencias As InformesCuestionarios.DSTSugerencias = clsInformes.ObtenerDsSugerencias(idCuest, otrosParametros)
        clsInformesPDF.ObtenerReportSugerencias(dsSugerencias, rutaInforme)

      Case eTipoInforme.AyudaDepuracion
        rutaInforme = Path.Combine(rutaDestino, "ayudaDepuracion." & formato.ToString)
        File.Exists(rutaInforme)
        ' If the AYUDA_DEPURACION key is absent, the report is generated with an empty help text.
        If otrosParametros.ContainsKey("AYUDA_DEPURACION") Then
          textoAyuda = otrosParametros.Item("AYUDA_DEPURACION")
        End If

        clsInformesPDF.ObtenerReportAyudaDepuracion(textoAyuda, rutaInforme)
    End Select

    ' Whether the file exists is the only success test applied here.
    If System.IO.File.Exists(rutaInforme) Then
      Return rutaInforme
    Else
      Return String.Empty
    End If
  End Function

#Region "Privados"

  ''' <summary>
  ''' Builds one row per reported key of each broken rule in the non-rule conjuntos. If the
  ''' debugging manager returns no test results, the DataSet comes back with no rows at all, not
  ''' even the parameter row.
  ''' </summary>
  Private Shared Function ObtenerDsRelacionesIncumplidas(ByVal idCuest As IDInstCuest) As InformesCuestionarios.DSTReglasIncumplidas2

    Dim dtsReglasIncumplidas As New InformesCuestionarios.DSTReglasIncumplidas2

    Dim dtsReglas As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest
    dtsReglas = gestorDepuracion.Instancia.DameResultadosTest(idCuest, True, New List(Of String))

    Dim R As ReglaRelacion
    Dim clavesUtilizadas As ArrayList
    Dim reglaCumplida As InformesCuestionarios.DSTReglasIncumplidas2.REGLAS_INCUMPLIDASRow
    Dim fv As FormulValor
    Dim campo As IValorCampExpr
    Dim explicacion As String
    Dim descConjunto As String
    Dim descripcion As String
    Dim descFormula As String
    Dim strValor As String

    If Not dtsReglas Is Nothing Then

      fv = gestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

      Call CompletarTablaParametros(idCuest, fv, dtsReglasIncumplidas.INF_PARAMETROS)

      For Each conjunto In dtsReglas.GTC_TP_RESULTADO_CONJUNTOS
        ' Only conjuntos whose ES_DE_REGLAS is 0 contribute rows.
        If conjunto.ES_DE_REGLAS = 0 Then
          For Each regla In conjunto.GetGTC_TP_RESULTADO_REGRELSRows

            R = gestorDepuracion.Instancia.ObtenerReglaCuestionario(idCuest, conjunto.COD_CONJUNTO, False, regla.COD_REGLARELACION)
            R.CompletarDependenciasVarsExpresion(False)
            clavesUtilizadas = R.ClavesUtilizadas
            ' The DUMMY sentinel guarantees at least one row per rule, even when none of its keys
            ' has a value.
            clavesUtilizadas.Add("DUMMY")

            explicacion = String.Empty
            descConjunto = String.Empty
            gestorDepuracion.Instancia.ObtenerExplicacionesReglaCuestionario(idCuest, regla.COD_REGLARELACION, descConjunto, explicacion)

            descripcion = String.Empty
            ' The description falls back from the rule description to sDescConcepto2 and then to
            ' sDescConcepto. The formula text falls back from sDescFormula2 to sDescFormula.
            If R.datos.sDescReglaReglacion <> String.Empty Then
              descripcion = R.datos.sDescReglaReglacion
            ElseIf R.datos.sDescConcepto2 <> String.Empty Then
              descripcion = R.datos.sDescConcepto2
            ElseIf R.datos.sDescConcepto <> String.Empty Then
              descripcion = R.datos.sDescConcepto
            End If

            descFormula = String.Empty
            If R.datos.sDescFormula2 <> String.Empty Then
              descFormula = R.datos.sDescFormula2
            ElseIf R.datos.sDescFormula <> String.Empty Then
              descFormula = R.datos.sDescFormula
            End If

            For Each strClave As String In clavesUtilizadas
              If strClave <> "DUMMY" Then
                ' The lookup uses the full key, but the report shows the key without its first
                ' character: a key such as "K10" is read as "K10" and stored as "10".
                campo = fv.GetCamp(strClave)
                strClave = strClave.Substring(1)
              Else
                campo = Nothing
              End If

              If campo IsNot Nothing Then
                strValor = campo.ValStr
              Else
                strValor = String.Empty
              End If

              ' Real keys produce a row only when they have a value. For a rule with key A valued
              ' "5" and key B empty, this yields two rows: A with VALOR "5", and the sentinel row
              ' with no VALOR.
              If strClave = "DUMMY" OrElse (strClave <> "DUMMY" AndAlso strValor <> String.Empty) Then
                reglaCumplida = dtsReglasIncumplidas.REGLAS_INCUMPLIDAS.NewREGLAS_INCUMPLIDASRow

                ' ID_CUESTIONARIO is fixed at 1, and NOMBRE_CONJUNTO repeats the conjunto code.
                reglaCumplida.ID_CUESTIONARIO = 1
                reglaCumplida.COD_CONJUNTO = conjunto.COD_CONJUNTO
                reglaCumplida.NOMBRE_CONJUNTO = conjunto.COD_CONJUNTO
                reglaCumplida.COD_REGLARELACION = regla.COD_REGLARELACION
                ' Optional columns are assigned only when there is text, so empty values stay at
                ' the column default.
                If descripcion <> String.Empty Then
                  reglaCumplida.DESCRIPCION = descripcion
                End If
                If descFormula <> String.Empty Then
                  reglaCumplida.DESCRIPCION_FORMULA = descFormula
                End If
                If explicacion <> String.Empty Then
                  reglaCumplida.EXPLICACION = explicacion
                End If
                reglaCumplida.COD_CLAVE = strClave
                If strValor <> String.Empty Then
                  reglaCumplida.VALOR = strValor
                End If
                dtsReglasIncumplidas.REGLAS_INCUMPLIDAS.AddREGLAS_INCUMPLIDASRow(reglaCumplida)
              End If
            Next
          Next
        End If
      Next
    End If

    Return dtsReglasIncumplidas

  End Function

  ''' <summary>
  ''' Returns a DataSet with one header row and one suggestion row. The suggestion text comes from
  ''' the TEXTO_SUGERENCIAS key and is left unset if that key is absent.
  ''' </summary>
  Private Shared Function ObtenerDsSugerencias(ByVal idCuest As IDInstCuest, otrosParametros As Dictionary(Of String, String)) As InformesCuestionarios.DSTSugerencias
    Dim dsSugerencias As New InformesCuestionarios.DSTSugerencias

    Dim fv As FormulValor = gestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

    Dim infParam As InformesCuestionarios.DSTSugerencias.INF_PARAMETROSRow
    infParam = dsSugerencias.INF_PARAMETROS.NewINF_PARAMETROSRow

    ' Only type "CBA" is treated as annual; any other type is reported as quarterly. For annual
    ' questionnaires, subtype "N" means Normal and any other subtype means Reducido.
    If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
      infParam.TIPO_CUESTIONARIO = "Anual"
      If idCuest.COD_SUBTIPO_CUESTIONARIO = "N" Then
        infParam.SUBTIPO_CUESTIONARIO = "Normal"
      Else
        infParam.SUBTIPO_CUESTIONARIO = "Reducido"
      End If

      ' An annual exercise is shown as the previous and current year, so COD_EJERCICIO N becomes
      ' "N-1/N".
      infParam.EJERCICIO = (idCuest.COD_EJERCICIO - 1).ToString & "/" & idCuest.COD_EJERCICIO.ToString
      infParam.TRIMESTRE = String.Empty
      infParam.TITULO_EMPRESA_CODIGO = "Empresa: "
      Dim campo As IValorCampExpr = fv.GetCamp(clsDatosGlobales.ClaveNombreEmpresa)
      If Not campo Is Nothing Then
        infParam.EMPRESA_CODIGO = campo.ValStr
      Else
        infParam.EMPRESA_CODIGO = String.Empty
      End If
    Else
      infParam.TIPO_CUESTIONARIO = "Trimestral"
      infParam.SUBTIPO_CUESTIONARIO = String.Empty
      infParam.EJERCICIO = idCuest.COD_EJERCICIO.ToString
      infParam.TRIMESTRE = "TRIMESTRE " & idCuest.COD_TRIMESTRE.ToString
      infParam.TITULO_EMPRESA_CODIGO = "Código: "
      ' Quarterly headers show the global access code in place of the company name field.
      infParam.EMPRESA_CODIGO = clsDatosGlobales.CodigoAcceso
    End If

    infParam.CIF = idCuest.COD_ID_EMPRESA

    dsSugerencias.INF_PARAMETROS.AddINF_PARAMETROSRow(infParam)

    Dim sugerencia As InformesCuestionarios.DSTSugerencias.SUGERENCIASRow
    sugerencia = dsSugerencias.SUGERENCIAS.NewSUGERENCIASRow
    If otrosParametros.ContainsKey("TEXTO_SUGERENCIAS") Then
      sugerencia.TEXTO_SUGERENCIA = otrosParametros.Item("TEXTO_SUGERENCIAS")
    End If
    dsSugerencias.SUGERENCIAS.AddSUGERENCIASRow(sugerencia)

    Return dsSugerencias
  End Function

  ''' <summary>
  ''' Adds a single header row to the broken-rules parameter table. It applies the same rules as the
  ''' header built in ObtenerDsSugerencias, so a change to one should be mirrored in the other.
  ''' </summary>
  Private Shared Sub CompletarTablaParametros(ByVal idCuest As IDInstCuest, ByVal fv As FormulValor, infParametros As InformesCuestionarios.DSTReglasIncumplidas2.INF_PARAMETROSDataTable)
    Dim infParam As InformesCuestionarios.DSTReglasIncumplidas2.INF_PARAMETROSRow
    infParam = infParametros.NewINF_PARAMETROSRow

    If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
      infParam.TIPO_CUESTIONARIO = "Anual"
      If idCuest.COD_SUBTIPO_CUESTIONARIO = "N" Then
        infParam.SUBTIPO_CUESTIONARIO = "Normal"
      Else
        infParam.SUBTIPO_CUESTIONARIO = "Reducido"
      End If

      infParam.EJERCICIO = (idCuest.COD_EJERCICIO - 1).ToString & "/" & idCuest.COD_EJERCICIO.ToString
      infParam.TRIMESTRE = String.Empty
      infParam.TITULO_EMPRESA_CODIGO = "Empresa: "
      Dim campo As IValorCampExpr = fv.GetCamp(clsDatosGlobales.ClaveNombreEmpresa)
      If Not campo Is Nothing Then
        infParam.EMPRESA_CODIGO = campo.ValStr
      Else
        infParam.EMPRESA_CODIGO = String.Empty
      End If
    Else
      infParam.TIPO_CUESTIONARIO = "Trimestral"
      infParam.SUBTIPO_CUESTIONARIO = String.Empty
      infParam.EJERCICIO = idCuest.COD_EJERCICIO.ToString
      infParam.TRIMESTRE = "TRIMESTRE " & idCuest.COD_TRIMESTRE.ToString
      infParam.TITULO_EMPRESA_CODIGO = "Código: "
      infParam.EMPRESA_CODIGO = clsDatosGlobales.CodigoAcceso
    End If

    infParam.CIF = idCuest.COD_ID_EMPRESA

    infParametros.AddINF_PARAMETROSRow(infParam)
  End Sub

#End Region

End Class
