Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Galvelor.AlviLia.Expresions
Imports Xunit

Public Class CompiladorExpresionesTests

    ''' <summary>
    ''' Builds a form with id ID_CUEST=1 and fields C1=10, C2=4, C3=14, chosen so that C3 = C1 + C2
    ''' holds.
    ''' </summary>
    Private Shared Function NuevoFormulValor() As FormulValor
        Dim id As New IdFormul()
        id.SetStringId("ID_CUEST", "1")
        Dim fv As New FormulValor(id)
        For Each campo As String In {"C1=10", "C2=4", "C3=14"}
            Dim v As New ValorCampExpr()
            ' Each entry is split at "=" into a field code and a value converted with CDec.
            v.Init(campo.Split("="c)(0), CDec(campo.Split("="c)(1)))
            fv.AddVar(v)
        Next
        Return fv
    End Function

    <Fact>
    Public Sub CompilaYEvaluaUnConjuntoDeReglas()
        Dim fv As FormulValor = NuevoFormulValor()
        Dim ev As New clsEvaluadorExpresiones()
        Dim pos As Integer, msg As String = Nothing, valor As IValorCampExpr = Nothing

        ' Compiling before any operators are loaded fails and reports a message, so
        ' CargarOperadoresFunciones must come first.
        Assert.False(ev.CompilarExpresion("C1 > 0", fv, pos, msg))
        Assert.StartsWith("No se han cargado", msg)

        ev.CargarOperadoresFunciones("NetTramitBool")
        ' Tracing the rules: 14 = 10 + 4 is CIERTO. 10 > 4 picks C1 = 10, and NOT(4 > 5) is true,
        ' so CIERTO. max(10, 4) < 5 and 4 between 5 and 9 are both false, so FALSO. C2 - 4 = 0
        ' divides by zero, so NO_EVALUABLE.
        Dim reglas = {("C3 = C1 + C2", eRESULTADO_EVALUACION.CIERTO),
                      ("si C1 > C2 entonces C1 sino C2 finsi = 10 AND NOT (C2 > 5)", eRESULTADO_EVALUACION.CIERTO),
                      ("max(C1, C2) < 5 OR ValorEntre(C2, 5, 9)", eRESULTADO_EVALUACION.FALSO),
                      ("C1 / (C2 - 4) > 0", eRESULTADO_EVALUACION.NO_EVALUABLE)}
        For Each regla In reglas
            Assert.True(ev.CompilarExpresion(regla.Item1, fv, pos, msg), msg)
            Assert.Equal(regla.Item2, ev.Evaluar(fv, valor))
        Next
        ' valor holds the result of the last evaluation, the division by zero.
        Assert.Equal(IValorCampExpr.EEvalException.DivByZero, valor.Exception)

        ev.CompilarExpresion("C3 = C1 + C2 + 1", fv, pos, msg)
        Assert.Equal(eRESULTADO_EVALUACION.FALSO, ev.Evaluar(fv, valor))
        ' After a FALSO comparison the two sides stay readable: 14 on the left, 10 + 4 + 1 = 15 on
        ' the right.
        Assert.Equal(14D, ev.ValorCalculoParteIzquierdaNum())
        Assert.Equal(15D, ev.ValorCalculoParteDerechaNum())

        Assert.False(ev.CompilarExpresion("C1 + * C2", fv, pos, msg))
        Assert.True(pos > 0 AndAlso msg <> "")
        ' C9 is not a field of the form, so the expression does not compile.
        Assert.False(ev.CompilarExpresion("C1 > C9", fv, pos, msg))

        Dim deps As IDependencies = ev.Dependencias("C3 = C1 + C2", fv)
        Assert.Equal(3, deps.GetTipus("VAR").Count)
        Assert.True(ev.ObtenerPilaEjecucionExpresion("C1 + C2", fv, False).Count > 0)
        ' A malformed expression gives no execution stack at all, not an empty one.
        Assert.Null(ev.ObtenerPilaEjecucionExpresion("C1 +", fv, False))
    End Sub

    <Fact>
    Public Sub DesgloseEvaluaCadaFuncionContraSuFormulario()
        Dim fvN As FormulValor = NuevoFormulValor()
        Dim fvR As FormulValor = NuevoFormulValor()
        Dim d As New clsDesgloseExpresiones()
        d.CargarOperadoresFunciones("NetTramitBool")
        ' Each function name is mapped to the form its argument is evaluated against.
        d.FuncionesDesglose = New Hashtable From {{"N", fvN}, {"R", fvR}}
        d.Expresion = "N(C1 + 1) + R(C2)"

        ' StringDesglose keeps N's argument in parentheses and turns R's call into 0.
        Assert.Equal(" (C1 + 1) + 0 ", d.StringDesglose("N"))
        ' Desglosar keeps every column of the 17-character original: "N(C1 + 1) " becomes "0" and
        ' nine spaces, and "R(C2)" loses only its name.
        Assert.Equal("0         +  (C2)", d.Desglosar("R"))

        Dim ev As New clsEvaluadorExpresiones()
        ev.CargarOperadoresFunciones("NetTramitBool")
        Dim pos As Integer, msg As String = Nothing, valor As IValorCampExpr = Nothing
        Assert.True(ev.CompilarExpresion(d.StringDesglose("N"), fvN, pos, msg), msg)
        ' The desglosed N string (C1 + 1) + 0 is 10 + 1 + 0 = 11 against fvN.
        Assert.Equal(eRESULTADO_EVALUACION.CIERTO, ev.Evaluar(fvN, valor))
        Assert.Equal(11D, valor.Valor)

        Assert.True(d.CompilarExpresion("N(C1 + 1) + R(C2)", fvN, pos, msg), msg)
        Assert.False(d.CompilarExpresion("N(C1 +) + R(C2)", fvN, pos, msg))
        Assert.Equal(2, d.Dependencias("N(C1) + R(C2)", fvN).Count)
    End Sub
End Class
