Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Xunit

''' <summary>
''' Checks the D2 functions that clsEvaluadorExpresiones loads from the RelacionesD2 section, by
''' compiling and evaluating expressions against a loaded form.
''' </summary>
Public Class FuncionesTests

    ''' <summary>
    ''' Las funciones de 012 se cargan por la sección RelacionesD2 de ConfigApp.xml, como las compila el motor de reglas.
    ''' </summary>
    <Fact>
    Public Sub FuncionesD2DelMapaConfiguradoDanCiertoYFalso()
        ' The CIF in key 1010 is the value ValidaCIF(C1010) checks. The other keys are deposit
        ' values that the form is loaded with.
        Dim deposito As New ClavesD2Persistencia.InfoClavesD2 With {.Claves = New Dictionary(Of String, String) From {
            {"1010", "B12345674"}, {"8080807", "1"}, {"8080834", "1"}, {"8080809", "0"}}}
        ' No deposit year is set. The form is identified by company, questionnaire type, subtype,
        ' plan and metadata year.
        Dim id As New InfoCuest With {.COD_ID_EMPRESA = "F1", .COD_TIPO_CUESTIONARIO = "CBB", .COD_SUBTIPO_CUESTIONARIO = "N",
            .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO_METADATOS = 2025}
        Dim cache As New FormulsGlob
        cache.CargaCuestionario(id, ClavesD2Persistencia.GenerarXML(deposito, True, False))
        Dim fv As FormulValor = cache.DameFormulValor(id)
        ' The letter key computed from the form for 2025 is written into C8081010 before any
        ' expression is compiled, so every case evaluates with that field filled.
        fv.GetCamp("C8081010").ValStr = ClaveLetras.CalculaClaveDeLetras(fv, 2025)

        ' Each entry maps an expression text to the result expected from Evaluar. Most functions
        ' are checked with one valid and one invalid input. The CIF pair differs only in its last
        ' character, and the invalid email stops after "@".
        Dim casos As New Dictionary(Of String, eRESULTADO_EVALUACION) From {
            {"ValidaCIF(C1010) = 1", eRESULTADO_EVALUACION.CIERTO}, {"ValidaCIF(""B12345675"") = 1", eRESULTADO_EVALUACION.FALSO},
            {"ValidaCNAE(""6201"") = 1", eRESULTADO_EVALUACION.CIERTO}, {"ValidaCNAE(""9999"") = 1", eRESULTADO_EVALUACION.FALSO},
            {"ValidaCodigoPostal(""08001"") = 1", eRESULTADO_EVALUACION.CIERTO}, {"ValidaCodigoPostal(""60000"") = 1", eRESULTADO_EVALUACION.FALSO},
            {"ValidaCorreoElectronico(""info@empresa.es"") = 1", eRESULTADO_EVALUACION.CIERTO},
            {"ValidaCorreoElectronico(""info@"") = 1", eRESULTADO_EVALUACION.FALSO},
            {"InformeAuditoriaObligatorio(3000000, 3000000, 0, 0, 60, 60) = 1", eRESULTADO_EVALUACION.CIERTO},
            {"InformeAuditoriaObligatorio(3000000, 0, 0, 0, 60, 10) = 1", eRESULTADO_EVALUACION.FALSO},
            {"TipoCuest(""Memoria"") = ""Normal""", eRESULTADO_EVALUACION.CIERTO},
            {"HayAdjuntos(""Informe de gestión"") + HayAdjuntos(""ESEF"") = 2", eRESULTADO_EVALUACION.CIERTO},
            {"HayAdjuntos(""Autocartera"") = 1", eRESULTADO_EVALUACION.FALSO}}
        ' Each case gets a fresh evaluator loaded from RelacionesD2, so no compiled expression or
        ' state carries from one case to the next.
        For Each caso In casos
            Dim evaluador As New clsEvaluadorExpresiones
            evaluador.CargarOperadoresFunciones("RelacionesD2")
            Dim pos As Integer, msg As String = Nothing
            ' CompilarExpresion returns False and fills msg (and pos) on failure. Putting msg in
            ' the assertion text shows why a case did not compile.
            Assert.True(evaluador.CompilarExpresion(caso.Key, fv, pos, msg), caso.Key & ": " & msg)
            Dim valor As IValorCampExpr = Nothing
            ' Evaluar returns the eRESULTADO_EVALUACION value compared here. The computed value
            ' comes back in the ByRef valor, which the test does not check.
            Assert.True(caso.Value = evaluador.Evaluar(fv, valor), caso.Key)
        Next

        ' Un nombre de adjunto que la función no conoce no compila.
        Dim otro As New clsEvaluadorExpresiones
        otro.CargarOperadoresFunciones("RelacionesD2")
        ' pos and msg are passed as literals because only the Boolean result matters. An unknown
        ' attachment name fails at compile time, not at evaluation.
        Assert.False(otro.CompilarExpresion("HayAdjuntos(""Otros"") = 1", fv, 0, Nothing))
    End Sub

    ''' <summary>
    ''' ProvinciaIgualRegistro(<codigo postal>, <codigo registro>): un código postal de Barcelona escrito sin
    ''' el cero inicial ("8001") es de la provincia del registro 08001; uno de Madrid no.
    ''' </summary>
    <Fact>
    Public Sub ProvinciaIgualRegistroConCodigoPostalSinCeroInicial()
        ' These expressions use only literal arguments, so a FormulValor on an empty IdFormul is
        ' enough and no questionnaire needs loading.
        Dim fv As New FormulValor(New IdFormul())
        ' The leading zero is left out of the postal code in one case and out of the registry code
        ' in the other, so both argument orders are covered. A postal code of another province
        ' must give FALSO.
        Dim casos As New Dictionary(Of String, eRESULTADO_EVALUACION) From {
            {"ProvinciaIgualRegistro(""8001"", ""08001"") = 1", eRESULTADO_EVALUACION.CIERTO},
            {"ProvinciaIgualRegistro(""08001"", ""8001"") = 1", eRESULTADO_EVALUACION.CIERTO},
            {"ProvinciaIgualRegistro(""28001"", ""08001"") = 1", eRESULTADO_EVALUACION.FALSO}}
        For Each caso In casos
            Dim evaluador As New clsEvaluadorExpresiones
            evaluador.CargarOperadoresFunciones("RelacionesD2")
            Dim pos As Integer, msg As String = Nothing
            Assert.True(evaluador.CompilarExpresion(caso.Key, fv, pos, msg), caso.Key & ": " & msg)
            Dim valor As IValorCampExpr = Nothing
            Assert.True(caso.Value = evaluador.Evaluar(fv, valor), caso.Key)
        Next
    End Sub

End Class
