/*
 * Compiles expressions with CParseExpr against a FormulValor of named fields, then evaluates them.
 * Formul creates fields that are decimal, except "T", which is a string. The function map gets
 * IfFct in the constructor, and the operator map keeps its defaults. The tests cover precedence,
 * logic, functions, conditionals, assignment, the balancing operator, evaluation and compile
 * errors, dependencies and serialization.
 */
using System.Collections.Generic;
using Galvelor.AlviLia;
using Galvelor.AlviLia.Expresions;
using Xunit;

namespace Galvelor.AlviLia.Expresions.Tests
{
    public class ExpresionsTests
    {
        private readonly functionMap fu = new functionMap();
        private readonly operatorMap op = new operatorMap();

        public ExpresionsTests()
        {
            fu.inserta(new IfFct());        // como lo añade la configuración de sintaxis
        }

        private static FormulValor Formul(params string[] noms)
        {
            FormulValor fv = new FormulValor(new IdFormul());
            foreach (string n in noms)
            {
                ValorCampExpr v = new ValorCampExpr();
                v.Init(n, n == "T" ? EVisuTipus.Cadena : EVisuTipus.Decimal);
                fv.SetCamp(v);
            }
            return fv;
        }

        private IValorCampExpr Avalua(FormulValor fv, string expr)
        {
            // A new parser per call keeps every expression separate from the others.
            CParseExpr p = new CParseExpr();
            p.CompilaExpressio(fv, fu, op, null, expr);
            return p.evaluate(fv);
        }

        [Fact]
        public void CompilaYEvaluaReglas()
        {
            FormulValor fv = Formul("C1", "C2", "C4", "C5", "T");
            fv.GetCamp("C1").ValStr = "10";
            fv.GetCamp("C2").ValStr = "4";
            fv.GetCamp("T").ValStr = "abc";

            // Precedence: 10 + 4 * 2 - 6 / 3 = 10 + 8 - 2 = 16.
            Assert.Equal(16m, Avalua(fv, "C1 + C2 * 2 - 6 / 3").Valor);
            // 2 ^ 3 = 8 and 10 % 4 = 2, giving 10.
            Assert.Equal(10m, Avalua(fv, "2 ^ 3 + C1 % C2").Valor);
            // -4 shows that power binds tighter than unary minus: -(2 ^ 2).
            Assert.Equal(-4m, Avalua(fv, "-2 ^ 2").Valor);
            // Comparisons and logic yield 1 for true and 0 for false.
            Assert.Equal(1m, Avalua(fv, "C1 > C2 AND NOT (C2 >= 5) OR C1 = 0").Valor);
            Assert.Equal(0m, Avalua(fv, "C1 <> 10 OR C2 < 4").Valor);
            Assert.Equal(1m, Avalua(fv, "C2 <= 4 AND T = \"abc\"").Valor);
            // max(10, 4, 7) = 10 and min(3, 4) = 3 give 13, so the other three terms must add up
            // to 4.
            Assert.Equal(17m, Avalua(fv, "max(C1, C2, 7) + min(3, C2) + round(2.5) + EsNulo(T) + ValorEntre(C2, 1, 5)").Valor);

            // C1 is 10, so the "entonces" branch returns C2 = 4.
            Assert.Equal(4m, Avalua(fv, "si C1 > 5 entonces C2 sino C4 := 99 finsi").Valor);
            Assert.Equal("", fv.GetCamp("C4").ValStr);                           // la rama sino no se evalúa
            // The English keyword form also works: C1 < 5 is false, so the result is 3.
            Assert.Equal(3m, Avalua(fv, "if C1 < 5 then C2 else 3 endif").Valor);

            Avalua(fv, "C4 := C1 * 2");
            // The assignment writes back into the field: 10 * 2 = 20.
            Assert.Equal(20m, fv.GetCamp("C4").Valor);

            fv.GetCamp("C1").ValStr = "100";
            fv.GetCamp("C4").ValStr = "60";
            fv.GetCamp("C5").ValStr = "39.99";
            Avalua(fv, "C1 # C4 + C5");                 // cuadre: se ajusta el sumando mayor
            // 60 + 39.99 = 99.99 falls 0.01 short of 100, so C4, the larger addend, becomes 60.01.
            Assert.Equal(60.01m, fv.GetCamp("C4").Valor);
            Assert.Equal(39.99m, fv.GetCamp("C5").Valor);
        }

        [Fact]
        public void ErroresDeEvaluacionYDeCompilacion()
        {
            FormulValor fv = Formul("C1", "C2");
            fv.GetCamp("C1").ValStr = "5";
            fv.GetCamp("C2").ValStr = "x";

            // Evaluation errors come back in the result's Exception instead of being thrown.
            Assert.Equal(IValorCampExpr.EEvalException.DivByZero, Avalua(fv, "C1 / 0").Exception);
            Assert.Equal(IValorCampExpr.EEvalException.BadStrNumber, Avalua(fv, "C2 * 2").Exception);
            // "1.2.3" is not a valid number, so it raises BadStrNumber just like a non-numeric
            // field.
            Assert.Equal(IValorCampExpr.EEvalException.BadStrNumber, Avalua(fv, "C1 + 1.2.3").Exception);
            Assert.StartsWith("\nDivision per zero", CEvalExpr.EEvalException2Str(IValorCampExpr.EEvalException.DivByZero));

            CParseExpr p = new CParseExpr();
            p.CompilaExpressio(fv, fu, op, null, "C1 + C2");
            FormulValor sinC2 = Formul("C1");
            // A compiled expression can run against a different FormulValor; C2 is missing there,
            // so the error shows up only at evaluation.
            Assert.Equal(IValorCampExpr.EEvalException.VarNotExist, p.evaluate(sinC2).Exception);
            fv.GetCamp("C2").ValStr = "1";
            // Once C2 is numeric again, the same compiled expression gives 5 + 1 = 6.
            Assert.Equal(6m, p.evaluate(fv).Valor);

            // Compile errors are thrown as ParsingException, and their id tells the cases apart.
            Assert.Equal(EParsingExceptionID.e_MTParsingExcep_MissingCloseBracket, ErrorCompilacio(fv, "(C1 + 2"));
            Assert.Equal(EParsingExceptionID.e_MTParsingExcep_UnexpectedOp, ErrorCompilacio(fv, "C1 + * 2"));
            Assert.Equal(EParsingExceptionID.e_MTParsingExcep_UndefinedVar, ErrorCompilacio(fv, "C9 + 1"));
            Assert.Equal(EParsingExceptionID.e_MTParsingExcep_InvalidLValue, ErrorCompilacio(fv, "2 := C1"));
            Assert.StartsWith("ERROR:018", ParsingException.EParsingExceptionID2Str(EParsingExceptionID.e_MTParsingExcep_MissingCloseBracket));
        }

        private EParsingExceptionID ErrorCompilacio(FormulValor fv, string expr)
        {
            ParsingException e = Assert.Throws<ParsingException>(() => new CParseExpr().CompilaExpressio(fv, fu, op, null, expr));
            return e.m_data.id;
        }

        [Fact]
        public void DependenciasYSerializacion()
        {
            FormulValor fv = Formul("C1", "C2", "C3");
            fv.GetCamp("C1").ValStr = "1";
            fv.GetCamp("C2").ValStr = "7";
            CParseExpr p = new CParseExpr();
            p.CompilaExpressioAdv(fv, fu, op, null, "si C1 > 0 entonces C2 sino C3 + max(1, 2) finsi");

            List<string> vars = new List<string>();
            foreach (IDependencia d in p.GetDependencies(fv).GetTipus("VAR"))
                vars.Add(d.get_IdStr(0));
            vars.Sort();
            // Dependencies cover the condition and both branches, but function calls are not
            // listed as variables.
            Assert.Equal(new[] { "C1", "C2", "C3" }, vars);

            CEvalExpr copia = CEvalExpr.DeSerialize(p.Serialize(), fv, fu, op);
            // The deserialized copy evaluates the same way: C1 = 1 > 0 selects C2 = 7.
            Assert.Equal(7m, copia.evaluate(fv).Valor);
        }
    }
}
