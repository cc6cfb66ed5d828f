' Validates a zipped deposit and reports the results through ByRef strings. Valida loads the
' questionnaire, sets two keys from the documents present in the zip, and runs the rules only when
' the load reports XBRL content. EjecutaTest passes the questionnaire's rules to the shared
' GestorDepuracion instance before asking it for results. It then turns failed rules into
' pipe-separated lines and prepends extra checks. Every line has the form subtype, "E|", code,
' "|", text, "|", followed by a newline.
Imports BradeTo.D2.Comunes
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Interfaz
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura


Friend Class Validacion
    ''' <summary>
    ''' Given to Utiles.CargaCuestionario and used again to get the FormulValor of the loaded
    ''' questionnaire, so field reads match what was loaded.
    ''' </summary>
    Private mFormulsGlob As FormulsGlob

    Friend Sub New(ByVal mFormulsGlob As FormulsGlob)
        Me.mFormulsGlob = mFormulsGlob
    End Sub

    Friend Sub Valida(ByVal RutaDepositoZip As String, ByVal TrataXBRL As Boolean, _
                      ByRef Estructura As Boolean, ByRef ClaveLetras As String, _
                      ByRef ReglasObligatorias As String, ByRef ReglasRecomendadas As String, ByRef DepositoXML As String)
        Dim esXBRL As Boolean
        Dim idInstCuest As InfoCuest = Utiles.CargaCuestionario(RutaDepositoZip, TrataXBRL, esXBRL, DepositoXML, mFormulsGlob)

        If Agente.TieneDocumento(RutaDepositoZip, "ACCIONES") Then Agente.ModificaClave(idInstCuest, "C8000000", "1") Else Agente.ModificaClave(idInstCuest, "C8000000", "0")
        If Agente.TieneDocumento(RutaDepositoZip, "TITULARREAL") Then Agente.ModificaClave(idInstCuest, "C8080827", "1") Else If idInstCuest.COD_EJERCICIO_DEPOSITO <= 2016 Then Agente.ModificaClave(idInstCuest, "C8080827", "0")

        ' On the non-XBRL path, ClaveLetras is not assigned and keeps whatever value the caller
        ' passed in. DepositoXML is blanked even though the load may have filled it.
        If esXBRL = True Then
            Estructura = True
            ClaveLetras = ClaveDeLetras(idInstCuest)
            EjecutaTest(idInstCuest, ReglasObligatorias, ReglasRecomendadas, RutaDepositoZip)
        Else
            Estructura = False
            ReglasObligatorias = ""
            ReglasRecomendadas = ""
            DepositoXML = ""
        End If
    End Sub

    ''' <summary>
    ''' The result is always "stored|calculated". When the stored field is absent, the result starts
    ''' with the separator, as in "|" followed by the calculated key.
    ''' </summary>
    Private Function ClaveDeLetras(ByVal idInstCuest As InfoCuest) As String
        Dim mFormulValor As Galvelor.AlviLia.FormulValor = mFormulsGlob.DameFormulValor(idInstCuest)
        Dim ClaveLetrasAux As String
        If mFormulValor.GetCamp("C8081010") IsNot Nothing Then
            ClaveLetrasAux = mFormulValor.GetCamp("C8081010").ValStr
            ' From exercise 2018 on, a 20-character stored key gets "0" inserted before its last
            ' character. For example, "ABCDEFGHIJKLMNOPQRST" becomes "ABCDEFGHIJKLMNOPQRS0T",
            ' which has 21 characters.
            If idInstCuest.COD_EJERCICIO_DEPOSITO >= 2018 AndAlso ClaveLetrasAux.Length = 20 Then
                ClaveLetrasAux = ClaveLetrasAux.Insert(19, "0")
            End If
        Else
            ClaveLetrasAux = ""
        End If
        Dim ClaveLetrasAgente = BradeTo.D2.Utiles.ClaveLetras.CalculaClaveDeLetras(mFormulValor, idInstCuest.COD_EJERCICIO_DEPOSITO)
        Return ClaveLetrasAux & "|" & ClaveLetrasAgente
    End Function

    Private Sub EjecutaTest(ByVal idInstCuest As InfoCuest, ByRef ReglasObligatorias As String, ByRef ReglasRecomendadas As String, ByVal RutaDepositoZip As String)
        ' The rules must be passed to the instance before DameResultadosTest is called, because
        ' the results are read from that same instance.
        GestorDepuracion.singletonGestorDepuracion.Instancia.PasarReglasCuestionario(idInstCuest, True, Nothing, False)

        ' 'True' -> Forzamos la depuracion a todos los conjuntos, ignorando los trigger
        Dim dsResultadoTest As DSTResultadoTest = GestorDepuracion.singletonGestorDepuracion.Instancia.DameResultadosTest(idInstCuest, False, New List(Of String))

        ReglasObligatorias = Validacion.TrataReglasObligatorias(idInstCuest.COD_SUBTIPO_CUESTIONARIO, dsResultadoTest)
        ReglasRecomendadas = Validacion.TrataReglasRecomendadas(idInstCuest.COD_SUBTIPO_CUESTIONARIO, dsResultadoTest)

        'CRL ID 16723 TAXONOMIA 2020
        If idInstCuest.COD_EJERCICIO_METADATOS >= 2020 Then
            Dim strVersionMetadatos As String
            If idInstCuest.CLAVE_VERSION IsNot Nothing Then
                strVersionMetadatos = idInstCuest.CLAVE_VERSION.Datos.VersionMetadatos
            Else
                strVersionMetadatos = "Desconocida"
            End If

            Dim trigger As Boolean = False
            ' Only exercises 2020 and 2021 are checked, against "2.0" and "3.0". A missing version
            ' is reported as "Desconocida" and therefore triggers the message. Exercises after
            ' 2021 never trigger it.
            If idInstCuest.COD_EJERCICIO_METADATOS = 2020 AndAlso strVersionMetadatos <> "2.0" Then
                trigger = True
            ElseIf idInstCuest.COD_EJERCICIO_METADATOS = 2021 AndAlso strVersionMetadatos <> "3.0" Then
                trigger = True
            End If
            If trigger Then
                Dim reglaEspecial As String = idInstCuest.COD_SUBTIPO_CUESTIONARIO.Replace("R", "A")
                reglaEspecial = reglaEspecial & "E|METADATOS|"
                reglaEspecial &= "LA VERSIÓN DE LOS METADATOS UTILIZADA (" & strVersionMetadatos & ") ES ANTERIOR A LA PUBLICADA EN EL BOE.|" & vbNewLine
                ReglasRecomendadas = reglaEspecial & ReglasRecomendadas
            End If
        End If

        ' This line is added whenever the taxonomy exercise differs from the deposit exercise,
        ' whether it is older or newer.
        If (idInstCuest.COD_EJERCICIO_METADATOS <> idInstCuest.COD_EJERCICIO_DEPOSITO) Then
            Dim reglaEspecial As String = idInstCuest.COD_SUBTIPO_CUESTIONARIO.Replace("R", "A") 'Txapus 201973
            reglaEspecial = reglaEspecial & "E|TAX_ANTERIOR|"
            reglaEspecial &= "DEPOSITO CON FECHA DE INICIO " & idInstCuest.COD_EJERCICIO_DEPOSITO
            reglaEspecial &= " Y CON TAXONOMIA " & idInstCuest.COD_EJERCICIO_METADATOS & ".|" & vbNewLine
            ReglasRecomendadas = reglaEspecial & ReglasRecomendadas
        End If

        If (idInstCuest.COD_EJERCICIO_METADATOS <= 2012) Then
            Dim cnae As String = mFormulsGlob.DameFormulValor(idInstCuest).GetCamp("C2001").ValStr
            If cnae <> "" And BradeTo.D2.Utiles.clsCnaes.CodigoCNAEValido(cnae, BradeTo.D2.Utiles.Constantes.EjercicioAplicacion) = False Then
                ' The mandatory special lines keep the subtype as it is. The recommended lines,
                ' and the rule lines built by TransformaATexto, change R to A.
                Dim reglaEspecial As String = idInstCuest.COD_SUBTIPO_CUESTIONARIO
                reglaEspecial = reglaEspecial & "E|PID_018|RELLENAR CNAE / CNAE NO VALIDO|" & vbNewLine
                ReglasObligatorias = reglaEspecial & ReglasObligatorias
            End If
        End If

        ' The ESEF check runs only for the CC_PV subtype. The message returned by
        ' DocESEF.ValidarZipDeposito is added to the text of the line.
        If BradeTo.D2.Comunes.DataSets.SubtipoCuest.Parse(idInstCuest.COD_SUBTIPO_CUESTIONARIO) = BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.CC_PV Then
            Dim CodDocEsef As String = mFormulsGlob.DameFormulValor(idInstCuest).GetCamp("C1009").ValStr
            Dim msgError As String = ""
            Dim OK As Boolean = BradeTo.D2.Utiles.DocESEF.ValidarZipDeposito(RutaDepositoZip, CodDocEsef, msgError)
            If OK = False Then
                Dim reglaEspecial As String = idInstCuest.COD_SUBTIPO_CUESTIONARIO
                reglaEspecial = reglaEspecial & "E|DOC_ESEF|"
                reglaEspecial = reglaEspecial & "DOCUMENTO ESEF NO VÁLIDO. " & msgError & "|" & vbNewLine 'XAPUS 258673 | txapus 101725
                ReglasObligatorias = reglaEspecial & ReglasObligatorias
            End If
        End If

    End Sub

    ''' <summary>
    ''' A set counts only when ES_OBLIGATORIO is false and REGLAS_INCUMPLIDAS is above zero. Within
    ''' such a set, only rule rows with COD_RESULTADO_TEST = 1 are written out. Each written row
    ''' becomes one line, and the result is "" if nothing matches.
    ''' </summary>
    Private Shared Function TrataReglasRecomendadas(ByVal SubtipoCuestionario As String, ByVal dsResultadoTest As DSTResultadoTest) As String
        Dim texto As String = ""
        For Each fila As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS
            If Convert.ToBoolean(fila.ES_OBLIGATORIO) = False Then
                If fila.REGLAS_INCUMPLIDAS > 0 Then
                    For Each filaResul As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow In fila.GetGTC_TP_RESULTADO_REGRELSRows
                        If filaResul.COD_RESULTADO_TEST = 1 Then texto = texto & TransformaATexto(SubtipoCuestionario, filaResul) & vbNewLine
                    Next
                End If
            End If
        Next
        Return texto
    End Function

    ''' <summary>
    ''' This is the same filter as TrataReglasRecomendadas, but for sets where ES_OBLIGATORIO is
    ''' true.
    ''' </summary>
    Private Shared Function TrataReglasObligatorias(ByVal SubtipoCuestionario As String, ByVal dsResultadoTest As DSTResultadoTest) As String
        Dim texto As String = ""
        For Each fila As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS
            If Convert.ToBoolean(fila.ES_OBLIGATORIO) Then
                If fila.REGLAS_INCUMPLIDAS > 0 Then
                    For Each filaResul As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow In fila.GetGTC_TP_RESULTADO_REGRELSRows
                        If filaResul.COD_RESULTADO_TEST = 1 Then texto = texto & TransformaATexto(SubtipoCuestionario, filaResul) & vbNewLine
                    Next
                End If
            End If
        Next
        Return texto
    End Function

    Private Shared Function TransformaATexto(ByVal SubtipoCuestionario As String, ByVal fila As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow) As String
        ' Replace changes every R in the subtype, not only the first one; for example, "PRR"
        ' becomes "PAA".
        Dim txt As String = SubtipoCuestionario.Replace("R", "A")
        Dim strDescripcion As String
        ' A null description is written as a single space, so the line still has all four
        ' pipe-separated fields.
        If fila.IsDESC_REGLARELACIONNull Then strDescripcion = " " Else strDescripcion = fila.DESC_REGLARELACION
        txt = txt & "E|" & fila.COD_REGLARELACION & "|" & strDescripcion & "|"
        Return txt
    End Function
End Class
