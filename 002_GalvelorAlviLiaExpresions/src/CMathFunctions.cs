/*
 * Implements built-in expression functions: trigonometric, hyperbolic and square-root functions,
 * which run System.Math on the decimal argument converted to double, plus a substring function.
 * Each evaluate copies the first argument into a new ValorCampExpr and replaces its value, so any
 * other state the copy carries comes from that argument. Domain errors for asin, acos, sqrt and
 * sinh are returned as MathError values. Out-of-range results elsewhere surface as the
 * OverflowException thrown by the explicit double-to-decimal cast, and CEvalExpr.evaluate turns
 * that exception into MathError.
 */
using System;
using System.Collections.Generic;
using Galvelor.AlviLia;
using System.Collections;

/// Funciones de expresión
/// @ingroup Expresions

namespace Galvelor.AlviLia.Expresions
{
    public class SinFct : MathFunction
    {
        public override string getSymbol() { return "sin"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Seno"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            ValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            // The result is computed in double precision and converted back to decimal.
            val.Valor = (decimal)Math.Sin((double)pArg[0].Valor);

            return val;
        }
    }

    public class ArcSinFct : MathFunction
    {
        public override string getSymbol() { return "asin"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Arcseno"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            IValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            // Arguments outside [-1, 1] give zero with MathError instead of the NaN that Math.Asin
            // would produce.
            if(Math.Abs(pArg[0].Valor) > decimal.One)
            {
                val.Exception = IValorCampExpr.EEvalException.MathError;
                val.Valor = decimal.Zero;
            }
            else
                val.Valor = (decimal)Math.Asin((double)pArg[0].Valor);

            return val;
        }
    }

    public class SinhFct : MathFunction
    {
        public override string getSymbol() { return "sinh"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Seno hyperbolico"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            IValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            // A result too large for decimal is clamped to decimal.MaxValue or MinValue according
            // to the argument's sign and flagged MathError; without this the cast would throw.
            if (Math.Abs(Math.Sinh((double)pArg[0].Valor)) >= (double)decimal.MaxValue)
            {
                val.Exception = IValorCampExpr.EEvalException.MathError;
                if(pArg[0].Valor > decimal.Zero)
                    val.Valor = decimal.MaxValue;
                else
                    val.Valor = decimal.MinValue;
            }
            else
                val.Valor = (decimal)Math.Sinh((double)pArg[0].Valor);

            return val;
        }
    }

    public class CosFct : MathFunction
    {
        public override string getSymbol() { return "cos"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Coseno"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            ValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            // Cosine stays within [-1, 1], so the cast cannot overflow here.
            val.Valor = (decimal)Math.Cos((double)pArg[0].Valor);

            return val;
        }
    }

    public class ArcCosFct : MathFunction
    {
        public override string getSymbol() { return "acos"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Arcoseno"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            IValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            if(Math.Abs(pArg[0].Valor) > (decimal)(1.0))
            {
                val.Exception = IValorCampExpr.EEvalException.MathError;
                val.Valor = decimal.Zero;
            }
            else
                val.Valor = (decimal)Math.Acos((double)pArg[0].Valor);

            return val;
        }
    }

    public class CoshFct : MathFunction
    {
        public override string getSymbol() { return "cosh"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Coseno hyperbolico"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            ValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            // With no range check, a large argument such as 100 gives about 1.3e43, which exceeds
            // decimal's range, so the cast throws and the caller records MathError.
            val.Valor = (decimal)Math.Cosh((double)pArg[0].Valor);

            return val;
        }
    }

    public class TanFct : MathFunction
    {
        public override string getSymbol() { return "tan"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Tangente"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            ValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            // Near odd multiples of pi/2 the tangent can exceed decimal's range, in which case the
            // cast throws and the caller records MathError.
            val.Valor = (decimal)Math.Tan((double)pArg[0].Valor);

            return val;
        }
    }

    public class TanhFct : MathFunction
    {
        public override string getSymbol() { return "tanh"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Tangente hyperbolica"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            ValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            val.Valor = (decimal)Math.Tanh((double)pArg[0].Valor);

            return val;
        }
    }

    public class ArcTanFct : MathFunction
    {
        public override string getSymbol() { return "atan"; }
        public override string getHelpString() { return getSymbol() + "(x)"; }
        public override string getDescription() { return "Arcotangente"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            ValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            val.Valor = (decimal)Math.Atan((double)pArg[0].Valor);

            return val;
        }
    }

    public class SqrtFct : MathFunction
    {
        public override string getSymbol() { return "sqrt"; }
        public override string getHelpString() { return getSymbol()+"(x)"; }
        public override string getDescription() { return "Raiz cuadrada"; }
        public override int getNbArgs() { return 1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            IValorCampExpr val = new ValorCampExpr(pArg[0]);

            val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            // A negative argument gives zero with MathError instead of NaN.
            if(pArg[0].Valor < 0)
            {
                val.Exception = IValorCampExpr.EEvalException.MathError;
                val.Valor = 0;
            }
            else
                val.Valor = (decimal)Math.Sqrt((double)pArg[0].Valor);

            return val;
        }
    }

    public class SubStrFct : MathFunction
    {
        public override string getSymbol() { return "SubStr"; }
        public override string getHelpString() { return "SubStr(<string>, <inicio>, opcional <fin>)"; }
        public override string getDescription() { return "Retorna la subcadena desde el carácter inicio inicio (base 0) hasta fin (incluido)."; }
        /// <summary>
        /// Returns -1 instead of a fixed count and leaves the check that there are 2 or 3 arguments
        /// to SemanticCheck.
        /// </summary>
        public override int getNbArgs() { return -1; }
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            int inicio;
            int fin;
            ValorCampExpr val = new ValorCampExpr(pArg[0]);

            // A null or empty string is returned unchanged.
            if(String.IsNullOrEmpty(pArg[0].ValStr))
            {
                return val;
            }
            // The start is truncated to an int and clamped to 0. The end is clamped to the last
            // index, and without a third argument the end is the last index. Example: "abcdef"
            // with 2 and 4 gives "cde", and with only 2 gives "cdef".
            inicio = (int)(pArg[1].Valor < 0 ? 0 : pArg[1].Valor);
            if(nbArgs == 3)
            {
                fin = (int)((decimal)(pArg[0].ValStr.Length - 1) < pArg[2].Valor ? (decimal)(pArg[0].ValStr.Length - 1) : pArg[2].Valor);
            }
            else
            {
                fin = pArg[0].ValStr.Length - 1;
            }
            // A start past the end of the string or an end before the start yields an empty
            // string. Example: "abcdef" with 10 clamps the end to 5, which is less than 10, so the
            // result is "".
            if(fin < inicio)
            {
                return new ValorCampExpr("");
            }

            val.ValStr = val.ValStr.Substring(inicio, fin - inicio + 1);
            return val;
        }

        public override bool SemanticCheck(int pos, IList excepcions, IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg, IList iArg)
        {
            // Records an InvalidParameter error at the call's position when the argument count is
            // not 2 or 3, and returns false.
            if (nbArgs != 2 && nbArgs != 3)
            {
                LoadException(excepcions, EParsingExceptionID.e_MTParsingExcep_InvalidParameter, pos, getSymbol(),
                              "El número de parámetros debe ser 2 ó 3");
                return false;
            }
            else
                return true;
        }
    }
}
