/*
 * Implements the built-in functions of an expression evaluator. Each class is a MathFunction
 * subclass that reports its symbol, help text, description and argument count, and computes an
 * IValorCampExpr from argument values that have already been evaluated. Most results start as a
 * new value built from the first argument, then have their value and display type overwritten, so
 * type and exception state come from that argument. Several functions override SemanticCheck to
 * reject a bad argument count by adding a parsing exception to the supplied list. GuardarValor,
 * ObtenerValor and EstablecerCuadre read or write the result map reached through varMap.ResMap, so
 * their order within an expression matters.
 */
using System;
using System.Collections;
using System.Collections.Generic;

using Galvelor.AlviLia;
using Galvelor.AlviLia.Expresions;
using System.Xml.Serialization;

namespace Galvelor.AlviLia.Expresions
{
    #region " Funciones Matemáticas "

    /// <summary>
    /// Minimum over any number of arguments, computed with the comparison rule of the first
    /// argument's type, so decimals, dates, time spans and text can all be compared.
    /// </summary>
    public class MinFct : MathFunction
    {
        public override String getSymbol()
        {
            return "min";
        }
        public override String getHelpString()
        {
            return "min(x1,x2,...)";
        }
        public override String getDescription()
        {
            return "Retorna el menor de los valores pasados";
        }
        public override int getNbArgs()
        {
            // Every variadic function in this file returns -1 (min, max, avg, sum, MaxDupla), and
            // each of them has a "..." help string.
            return -1;
        }

        /// <summary>
        /// Left fold: the running result starts from the first argument and is combined with each
        /// later one through evaluaPareja. For min(5,2,8), 5 against 2 keeps 2, and 2 against 8
        /// keeps 2.
        /// </summary>
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            IValorCampExpr lReturnValue;

            // This guard covers zero arguments at evaluation time, although SemanticCheck rejects
            // fewer than two during parsing.
            if (nbArgs < 1)
            {
                lReturnValue = new ValorCampExpr("");
                return lReturnValue;
            }

            lReturnValue = new ValorCampExpr(pArg[0]);
            for (int i = 1; i < nbArgs; i++)
            {
                lReturnValue = evaluaPareja(lReturnValue, pArg[i]);
            }

            return lReturnValue;
        }

        /// <summary>
        /// Combines the accumulated value with one more argument. It is virtual, so a subclass can
        /// change the pairwise rule without rewriting the fold in evaluate.
        /// </summary>
        public virtual IValorCampExpr evaluaPareja(IValorCampExpr pArg0, IValorCampExpr pArg1)
        {
            // The new value is built from pArg0, the accumulated value, and is given pArg1's
            // Exception, so the switch below follows the type of the first argument in the whole
            // call.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg0, pArg1.Exception);

            // A VCTipus other than the four cases matches nothing, and the value built from pArg0
            // comes out unchanged.
            switch (lReturnValue.VCTipus)
            {
                case EVCTipus.e_Decimal:
                    lReturnValue.Valor = Math.Min(pArg0.Valor, pArg1.Valor);
                    break;
                case EVCTipus.e_Date:
                    // pArg0 wins only when it is strictly earlier. On a tie pArg1's date is taken,
                    // which is the same value.
                    if (pArg0.Data < pArg1.Data)
                        lReturnValue.Data = pArg0.Data;
                    else
                        lReturnValue.Data = pArg1.Data;
                    break;
                case EVCTipus.e_Time:
                    if (pArg0.IncTemps < pArg1.IncTemps)
                        lReturnValue.IncTemps = pArg0.IncTemps;
                    else
                        lReturnValue.IncTemps = pArg1.IncTemps;
                    break;
                case EVCTipus.e_String:
                    // String.Compare is culture-sensitive and orders null before any string, so a
                    // null text counts as the smallest.
                    if (String.Compare(pArg0.ValStr, pArg1.ValStr) < 0)
                        lReturnValue.ValStr = pArg0.ValStr;
                    else
                        lReturnValue.ValStr = pArg1.ValStr;
                    break;

            }
            return lReturnValue;
        }

        /// <summary>
        /// Runs at parse time: with nbArgs 0 or 1 it adds an InvalidParameter exception at position
        /// pos and returns false. min(4,9) passes, min(4) fails.
        /// </summary>
        public override bool SemanticCheck(int pos, IList excepcions,
                                 IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg, IList iArg)
        {
            if (nbArgs <= 1)
            {
                LoadException(excepcions,
                         EParsingExceptionID.e_MTParsingExcep_InvalidParameter, pos,
                         getSymbol(), "El número de parámetros debe ser mayor que uno");
                return false;
            }
            return true;
        }
    }

    /// <summary>
    /// Mirror of MinFct: the same left fold and type dispatch, keeping the larger value at each
    /// step.
    /// </summary>
    public class MaxFct : MathFunction
    {
        public override String getSymbol()
        {
            return "max";
        }
        public override String getHelpString()
        {
            return "max(x1,x2,...)";
        }
        public override String getDescription()
        {
            return "Retorna el mayor de los valores pasados";
        }
        public override int getNbArgs()
        {
            return -1;
        }

        /// <summary>
        /// For max(5,2,8): 5 against 2 keeps 5, and 5 against 8 keeps 8.
        /// </summary>
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            IValorCampExpr lReturnValue;

            if (nbArgs < 1)
            {
                lReturnValue = new ValorCampExpr("");
                return lReturnValue;
            }

            lReturnValue = new ValorCampExpr(pArg[0]);
            for (int i = 1; i < nbArgs; i++)
            {
                lReturnValue = evaluaPareja(lReturnValue, pArg[i]);
            }

            return lReturnValue;
        }

        public virtual IValorCampExpr evaluaPareja(IValorCampExpr pArg0, IValorCampExpr pArg1)
        {
            // As in MinFct, the comparison type comes from the accumulated value, so the first
            // argument's type decides it for the whole call.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg0, pArg1.Exception);

            switch (lReturnValue.VCTipus)
            {
                case EVCTipus.e_Decimal:
                    lReturnValue.Valor = Math.Max(pArg0.Valor, pArg1.Valor);
                    break;
                case EVCTipus.e_Date:
                    // The comparison is strict, so on equal dates pArg1's equal value is taken.
                    if (pArg0.Data > pArg1.Data)
                        lReturnValue.Data = pArg0.Data;
                    else
                        lReturnValue.Data = pArg1.Data;
                    break;
                case EVCTipus.e_Time:
                    if (pArg0.IncTemps > pArg1.IncTemps)
                        lReturnValue.IncTemps = pArg0.IncTemps;
                    else
                        lReturnValue.IncTemps = pArg1.IncTemps;
                    break;
                case EVCTipus.e_String:
                    // Culture-sensitive ordering. A null text sorts lowest, so any non-null string
                    // beats it.
                    if (String.Compare(pArg0.ValStr, pArg1.ValStr) > 0)
                        lReturnValue.ValStr = pArg0.ValStr;
                    else
                        lReturnValue.ValStr = pArg1.ValStr;
                    break;

            }
            return lReturnValue;
        }

        public override bool SemanticCheck(int pos, IList excepcions,
                                 IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg, IList iArg)
        {
            // Same count rule as min: at least two arguments.
            if (nbArgs <= 1)
            {
                LoadException(excepcions,
                         EParsingExceptionID.e_MTParsingExcep_InvalidParameter, pos,
                         getSymbol(), "El número de parámetros debe ser mayor que uno");
                return false;
            }
            return true;
        }

    }

    public class AbsFct : MathFunction
    {
        public override String getSymbol()
        {
            return "abs";
        }
        public override String getHelpString()
        {
            return "abs(x)";
        }
        public override String getDescription()
        {
            return "Valor Absoluto";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // Starts from the argument and forces decimal display; only Valor is recomputed, so
            // abs(-3.5) gives 3.5.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            lReturnValue.Valor = Math.Abs(pArg[0].Valor);

            return lReturnValue;
        }
    }

    public class NatFct : MathFunction
    {
        public override String getSymbol()
        {
            return "nat";
        }
        public override String getHelpString()
        {
            return "nat(x)";
        }
        public override String getDescription()
        {
            return "Valor Natural. 0 si x <=0, x en caso contrario";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // Clamps negatives and zero to 0: nat(-2) and nat(0) give 0, and nat(3.2) gives 3.2.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            if (pArg[0].Valor <= 0) lReturnValue.Valor = 0;
            else lReturnValue.Valor = pArg[0].Valor;

            return lReturnValue;
        }
    }

    public class LogFct : MathFunction
    {
        public override String getSymbol()
        {
            return "log";
        }
        public override String getHelpString()
        {
            return "log(x)";
        }
        public override String getDescription()
        {
            return "Logaritmo neperiano";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // Natural log through double. Non-positive input sets Valor to 0 and flags the result
            // instead of throwing.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            if (pArg[0].Valor <= 0)
            {
                // Zero is reported as e_DivZero and negatives as e_Domain, so callers can tell
                // log(0) apart from log(-1).
                if (pArg[0].Valor == 0)
                    lReturnValue.Exception = IValorCampExpr.EEvalException.e_DivZero;
                else
                    lReturnValue.Exception = IValorCampExpr.EEvalException.e_Domain;
                lReturnValue.Valor = 0;
            }
            else lReturnValue.Valor = (decimal)Math.Log((double)pArg[0].Valor);

            return lReturnValue;
        }
    }

    public class Log10Fct : MathFunction
    {
        public override String getSymbol()
        {
            return "log10";
        }
        public override String getHelpString()
        {
            return "log10(x)";
        }
        public override String getDescription()
        {
            return "Logaritmo en Base 10";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // Base-10 log with the same handling as LogFct: zero gives e_DivZero, negatives give
            // e_Domain, and Valor 0 in both cases. log10(1000) gives 3.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            if (pArg[0].Valor <= 0)
            {
                if (pArg[0].Valor == 0)
                    lReturnValue.Exception = IValorCampExpr.EEvalException.e_DivZero;
                else
                    lReturnValue.Exception = IValorCampExpr.EEvalException.e_Domain;
                lReturnValue.Valor = 0;
            }
            else lReturnValue.Valor = (Decimal)Math.Log10((double)pArg[0].Valor);

            return lReturnValue;
        }
    }

    public class ExpFct : MathFunction
    {
        public override String getSymbol()
        {
            return "exp";
        }
        public override String getHelpString()
        {
            return "exp(x)";
        }
        public override String getDescription()
        {
            return "Retorna e elevado a la potencia especificada";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // e^x computed in double. Above about 66.5 the result exceeds decimal's maximum (about
            // 7.9e28), and the (Decimal) cast throws OverflowException. exp(67) is about 1.25e29.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            lReturnValue.Valor = (Decimal)Math.Exp((double)pArg[0].Valor);

            return lReturnValue;
        }

    }

    public class CeilFct : MathFunction
    {
        public override String getSymbol()
        {
            return "ceil";
        }
        public override String getHelpString()
        {
            return "ceil(x)";
        }
        public override String getDescription()
        {
            return "Retorna el menor entero mayor o igual";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            // Computed through double: ceil(2.1) gives 3 and ceil(-2.1) gives -2, rounding toward
            // positive infinity.
            lReturnValue.Valor = (decimal)Math.Ceiling((double)pArg[0].Valor);

            return lReturnValue;
        }
    }

    public class FloorFct : MathFunction
    {
        public override String getSymbol()
        {
            return "floor";
        }
        public override String getHelpString()
        {
            return "floor(x)";
        }
        public override String getDescription()
        {
            return "Retorna el mayor entero menor o igual";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            // Computed through double: floor(2.9) gives 2 and floor(-2.1) gives -3, rounding
            // toward negative infinity.
            lReturnValue.Valor = (decimal)Math.Floor((double)pArg[0].Valor);

            return lReturnValue;
        }
    }

    public class AvgFct : MathFunction
    {
        public override String getSymbol()
        {
            return "avg";
        }
        public override String getHelpString()
        {
            return "avg(v1,v2,v3,...)";
        }
        public override String getDescription()
        {
            return "Retorna la media de un conjunto de valores";
        }
        public override int getNbArgs()
        {
            return -1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // The result is not built from any argument, so no argument's type is passed in by
            // construction; display is set to decimal.
            IValorCampExpr lReturnValue = new ValorCampExpr();

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            decimal suma = 0;
            // Adds every argument's Valor regardless of its VCTipus. avg(2,4,9) gives 15 / 3 = 5.
            for (int i = 0; i < nbArgs; i++)
                suma += pArg[i].Valor;
            // With no arguments the result is 0 instead of a decimal division by zero, which would
            // throw DivideByZeroException.
            if (nbArgs == 0)
                lReturnValue.Valor = 0;
            else
                lReturnValue.Valor = suma / (decimal)nbArgs;

            return lReturnValue;
        }
    }

    public class SumFct : MathFunction
    {
        public override String getSymbol()
        {
            return "sum";
        }
        public override String getHelpString()
        {
            return "sum(v1,v2,v3,...)";
        }
        public override String getDescription()
        {
            return "Retorna la suma de un conjunto de valores";
        }
        public override int getNbArgs()
        {
            return -1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // Plain decimal sum of every argument's Valor: sum(1.5,2,3) gives 6.5 and no arguments
            // gives 0. A total beyond decimal's range throws OverflowException.
            IValorCampExpr lReturnValue = new ValorCampExpr();

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            decimal suma = 0;
            for (int i = 0; i < nbArgs; i++)
                suma += pArg[i].Valor;
            lReturnValue.Valor = suma;

            return lReturnValue;
        }
    }

    /// <summary>
    /// Conditional with three arguments: condition, value if true, value if false. Truth is tested
    /// as Valor not equal to 0, so 1 is true and 0 is false.
    /// </summary>
    public class SiFct : MathFunction
    {
        public override String getSymbol()
        {
            return "si";
        }
        public override String getHelpString()
        {
            return "si <expr1> entonces <expr2> sino <expr3> finsi)";
        }
        public override String getDescription()
        {
            return "Retorna expr2 si expr1 is cierto, expr3 si no";
        }
        public override int getNbArgs()
        {
            return 3;
        }

        public override bool isLogic()
        {
            return true;
        }

        /// <summary>
        /// Chooses which child branch of the expression tree is evaluated. It acts only when
        /// nodeActual is the first child, the condition. Then nodoEval receives the child to
        /// evaluate and nodoNoEval the child to skip.
        /// </summary>
        public override void MarcaEvaluaRama(int nodeActual, int nodePare,
                                        int[] pFillsNode,
                                        IValorCampExpr[] pArg,
                                        ref int nodoEval, ref int nodoNoEval)
        {
            // Called for any other node, both outputs are set to -1 to signal that no branch
            // choice is made there.
            if (nodeActual != pFillsNode[0])
            {
                nodoEval = nodoNoEval = -1;
                return;
            }

            // Example: with the condition 0, nodoEval becomes the third child (the else branch)
            // and nodoNoEval the second.
            if (pArg[0].Valor != 0)
            {
                nodoEval = pFillsNode[1];
                nodoNoEval = pFillsNode[2];
            }
            else
            {
                nodoEval = pFillsNode[2];
                nodoNoEval = pFillsNode[1];
            }
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // Returns a new value built from the chosen branch, so later changes to the result do
            // not touch the argument object. Only the chosen branch's value is used, whatever the
            // other one holds.
            if (pArg[0].Valor != 0)
                return new ValorCampExpr(pArg[1]);
            else
                return new ValorCampExpr(pArg[2]);
        }

        public override string AjudaSintaxis()
        {
            return "si  entonces  sino  finsi";
        }

        public override int PosAjudaSintaxis()
        {
            return 3;
        }
    }

    /// <summary>
    /// English-keyword alias of SiFct: branch marking, evaluation, arity and isLogic are all
    /// inherited; only symbol and help texts change.
    /// </summary>
    public class IfFct : SiFct
    {
        public override String getSymbol()
        {
            return "if";
        }
        public override String getHelpString()
        {
            return "if <expr1> then <expr2> else <expr3> endif)";
        }
        public override String getDescription()
        {
            return "Retorna expr2 si expr1 is cierto, expr3 si no";
        }
        public override string AjudaSintaxis()
        {
            return "if  then  else  endif";
        }
    }

    public class RoundFct : MathFunction
    {
        public override String getSymbol()
        {
            return "round";
        }
        public override String getHelpString()
        {
            return "round(x)";
        }
        public override String getDescription()
        {
            return "Redondear";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // Rounds to 0 decimals through Arrodonir.RoundSimArit. Display is forced to decimal
            // before the attempt, so the fallback path also shows as decimal.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);
            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            try
            {
                lReturnValue.Valor = Arrodonir.RoundSimArit(pArg[0].Valor, 0);
            }
            catch (Exception)
            {
                lReturnValue.Valor = pArg[0].Valor;
                lReturnValue.Exception = IValorCampExpr.EEvalException.e_Domain;
            }

            return lReturnValue;
        }
    }

    /// <summary>
    /// Shares the symbol "round" with RoundFct and differs in getNbArgs, 2 here against 1 there.
    /// </summary>
    public class RoundDigitsFct : MathFunction
    {
        /// <summary>
        /// Fills the structured help for this overload: two required parameters (a decimal x and an
        /// integer d) and a decimal result.
        /// </summary>
        public override void EstablecerAyuda()
        {
            ayudaM.Nombre = getSymbol();
            ayudaM.Descripcion = getDescription();
            ayudaM.DescripcionFuncPars = getHelpString();

            ayudaM.AnadirParametro("x", "Número a redondear", ETipoParametro.e_DECIMAL, true, "");
            ayudaM.AnadirParametro("d", "Número de decimales", ETipoParametro.e_ENTERO, true, "");
            ayudaM.AnadirRetorno("Número redondeado según el número de decimales especificados", ETipoParametro.e_DECIMAL);
        }

        public override String getSymbol()
        {
            return "round";
        }
        public override String getHelpString()
        {
            return "round(x,d)";
        }
        public override String getDescription()
        {
            return "Redondear con decimales";
        }
        public override int getNbArgs()
        {
            return 2;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // The result takes pArg[1]'s Exception, so a failure in computing the digit count
            // stays on the rounded value.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0], pArg[1].Exception);
            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            try
            {
                // Decimal.ToInt32 truncates toward zero, so round(x, 2.7) rounds to 2 decimals. A
                // digit count outside int range throws OverflowException and reaches the catch
                // below.
                lReturnValue.Valor = Arrodonir.RoundSimArit(pArg[0].Valor, Decimal.ToInt32(pArg[1].Valor));
            }
            catch (Exception)
            {
                // Same fallback as RoundFct: the unrounded x is kept and flagged e_Domain.
                lReturnValue.Valor = pArg[0].Valor;
                lReturnValue.Exception = IValorCampExpr.EEvalException.e_Domain;
            }

            return lReturnValue;
        }
    }

    public class EsNuloFct : MathFunction
    {
        public override String getSymbol()
        {
            return "EsNulo";
        }
        public override String getHelpString()
        {
            return "EsNulo(x)";
        }
        public override String getDescription()
        {
            return "Devuelve cierto si el valor es nulo";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            // Nullness is tested on the text form ValStr, not on Valor: 1 when ValStr is null or
            // empty, otherwise 0. A decimal 0 with non-empty text therefore counts as not null.
            lReturnValue.Valor = String.IsNullOrEmpty(pArg[0].ValStr) ? 1 : 0;

            return lReturnValue;
        }
    }

    public class ValorEntreFct : MathFunction
    {
        public override String getSymbol()
        {
            return "ValorEntre";
        }
        public override String getHelpString()
        {
            return "ValorEntre(x,y,z)";
        }
        public override String getDescription()
        {
            return "ValorEntre(x,y,z): Si y <= x <= z devuelve cierto, sino falso";
        }
        public override int getNbArgs()
        {
            return 3;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // Only pArg[1]'s Exception is passed to the new value. The comparison kind follows the
            // first argument's VCTipus.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0], pArg[1].Exception);

            lReturnValue.VisuTipus = EVisuTipus.e_Decimal;
            // Inclusive range test y ≤ x ≤ z giving 1 or 0: ValorEntre(5,1,10) and
            // ValorEntre(10,1,10) both give 1, and ValorEntre(11,1,10) gives 0. A VCTipus outside
            // these cases leaves Valor as built from pArg[0].
            switch (pArg[0].VCTipus)
            {
                case EVCTipus.e_Decimal:
                    lReturnValue.Valor = (pArg[1].Valor <= pArg[0].Valor)
                                    && (pArg[0].Valor <= pArg[2].Valor) ? 1 : 0;
                    break;
                case EVCTipus.e_Date:
                    lReturnValue.Valor = (pArg[1].Data <= pArg[0].Data)
                                    && (pArg[0].Data <= pArg[2].Data) ? 1 : 0;
                    break;
                case EVCTipus.e_Time:
                    lReturnValue.Valor = (pArg[1].IncTemps <= pArg[0].IncTemps)
                                    && (pArg[0].IncTemps <= pArg[2].IncTemps) ? 1 : 0;
                    break;
                case EVCTipus.e_String:
                    // Culture-sensitive text ordering, so "b" lies between "a" and "c".
                    lReturnValue.Valor = (String.Compare(pArg[1].ValStr, pArg[0].ValStr) <= 0)
                                    && (String.Compare(pArg[0].ValStr, pArg[2].ValStr) <= 0) ? 1 : 0;
                    break;
            }
            return lReturnValue;
        }
    }

    /// <summary>
    /// Stores a named value in the result map so that ObtenerValor can read it later in the same
    /// evaluation.
    /// </summary>
    public class GuardarValorFct : MathFunction
    {
        public override String getSymbol()
        {
            return "GuardarValor";
        }
        public override String getHelpString()
        {
            return "GuardarValor(<Nombre valor>,<valor>)";
        }
        public override String getDescription()
        {
            return "Guarda un valor para su uso posterior en la misma expresión";
        }
        public override int getNbArgs()
        {
            return 2;
        }

        public override bool isConstant()
        {
            return false;
        }

        /// <summary>
        /// The key comes from resMap.getIndexValor with the prefix "Valor", an empty string, 1 and
        /// the argument array. ObtenerValor makes the same call, so a save and a read match when
        /// that call yields the same key for both argument arrays.
        /// </summary>
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            IResFunctionMap resMap = varMap.ResMap;
            // The second argument is the stored value. The very object stored is also returned, so
            // GuardarValor(x, 5) evaluates to 5 where it appears.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[1]);
            string nIndex = resMap.getIndexValor("Valor", String.Empty, 1, pArg);
            resMap.set_ResFunc(nIndex, lReturnValue);
            return lReturnValue;
        }
    }

    /// <summary>
    /// Reads a value stored by GuardarValor. It only finds it if GuardarValor ran earlier in the
    /// evaluation order.
    /// </summary>
    public class ObtenerValorFct : MathFunction
    {
        public override String getSymbol()
        {
            return "ObtenerValor";
        }
        public override String getHelpString()
        {
            return "ObtenerValor(<Nombre valor>)";
        }
        public override String getDescription()
        {
            return "Obtiene un valor guardado anteriormente en la misma expresión";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override bool isConstant()
        {
            return false;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            IResFunctionMap resMap = varMap.ResMap;
            string index = resMap.getIndexValor("Valor", String.Empty, 1, pArg);
            if (resMap.ExistResFunc(index))
            {
                // Returns the stored object itself, not a new value built from it.
                return resMap.get_ResFunc(index);
            }
            else
            {
                // A missing key gives 0 flagged e_InvalidArgument, not an exception.
                IValorCampExpr lReturnValue = new ValorCampExpr(0m);
                lReturnValue.Exception = IValorCampExpr.EEvalException.e_InvalidArgument;
                return lReturnValue;
            }
        }
    }

    /// <summary>
    /// English name for ParamQuadraFct. The inherited evaluate builds its keys from getSymbol(), so
    /// values set through this name are stored under "SetRoundingParameters" rather than
    /// "EstablecerCuadre".
    /// </summary>
    public class ParamCuadra2Fct : ParamQuadraFct
    {
        public override string getSymbol()
        {
            return "SetRoundingParameters";
        }
        public override String getHelpString()
        {
            return "SetRoundingParameters(<max percent>,<max value>)";
        }
    }

    public class ParamQuadraFct : MathFunction
    {
        public override String getSymbol()
        {
            return "EstablecerCuadre";
        }
        public override String getHelpString()
        {
            return "EstablecerCuadre(<porcentaje máximo>,<valor absoluto máximo>)";
        }
        public override String getDescription()
        {
            return "Parámetros de los subsiguientes cuadres: se cuadrará cuando el porcentaje o el valor obsoluto sean menores a lo establecido";
        }
        public override int getNbArgs()
        {
            return 2;
        }

        public override bool isConstant()
        {
            return false;
        }

        /// <summary>
        /// Stores two entries in the result map: the first argument under the key for (symbol,
        /// "PorcentajeCuadre") and the second under (symbol, "ValorCuadre").
        /// </summary>
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            IResFunctionMap resMap = varMap.ResMap;

            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);
            string nIndex = resMap.getIndexString(getSymbol(), "PorcentajeCuadre", null);
            resMap.set_ResFunc(nIndex, lReturnValue);

            lReturnValue = new ValorCampExpr(pArg[1]);
            nIndex = resMap.getIndexString(getSymbol(), "ValorCuadre", null);
            resMap.set_ResFunc(nIndex, lReturnValue);

            // The value returned to the expression is the second argument, the one stored last.
            return lReturnValue;
        }
    }

    /// <summary>
    /// Pairs of arguments (compare value, returned value): it finds the pair whose first term is
    /// greatest and returns that pair's second term.
    /// </summary>
    public class MaxDuplaFct : MathFunction
    {
        public override String getSymbol()
        {
            return "MaxDupla";
        }
        public override String getHelpString()
        {
            return "MaxDupla(<valor a comparar>,<Valor a devolver>,...)";
        }
        public override String getDescription()
        {
            return "Devuelve el segundo término de la pareja de valores cyu primer término sea el mayor";
        }
        public override int getNbArgs()
        {
            return -1;
        }

        public override bool isConstant()
        {
            return false;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg)
        {
            // lReturnValue serves only as the running maximum of the compare terms. Its type comes
            // from pArg[0] and sets the comparison kind for all pairs.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0], pArg[1].Exception);
            int nPosMax = 0;
            // Steps over the compare terms at even indexes 2, 4, …, against the first pair's term.
            // The comparisons are strict, so among equal maxima the earliest pair wins.
            for (int i = 2; i < nbArgs; i += 2)
            {
                switch (lReturnValue.VCTipus)
                {
                    case EVCTipus.e_Decimal:
                        if (pArg[i].Valor > lReturnValue.Valor)
                        {
                            lReturnValue.Valor = pArg[i].Valor;
                            nPosMax = i;
                        }
                        break;
                    case EVCTipus.e_Date:
                        if (pArg[i].Data > lReturnValue.Data)
                        {
                            lReturnValue.Data = pArg[i].Data;
                            nPosMax = i;
                        }
                        break;
                    case EVCTipus.e_Time:
                        if (pArg[i].IncTemps > lReturnValue.IncTemps)
                        {
                            lReturnValue.IncTemps = pArg[i].IncTemps;
                            nPosMax = i;
                        }
                        break;
                    case EVCTipus.e_String:
                        if (String.Compare(pArg[i].ValStr, lReturnValue.ValStr) > 0)
                        {
                            lReturnValue.ValStr = pArg[i].ValStr;
                            nPosMax = i;
                        }
                        break;
                }
            }
            // Returns the argument object itself, at index nPosMax + 1. Example:
            // MaxDupla(3,"a",7,"b",5,"c") moves nPosMax to 2 at 7, keeps it at 5, and returns
            // pArg[3], "b".
            return pArg[nPosMax + 1];
        }

        public override bool SemanticCheck(int pos, IList excepcions,
                                 IVariableMap varMap, int nbArgs,
                                        IValorCampExpr[] pArg, IList iArg)
        {
            // Zero arguments or an odd count are rejected, because every compare term needs its
            // returned value. Four arguments pass and three fail.
            if (nbArgs == 0 || (nbArgs % 2) != 0)
            {
                LoadException(excepcions,
                         EParsingExceptionID.e_MTParsingExcep_InvalidParameter, pos,
                         getSymbol(), "El número de parámetros debe ser múltiplo de 2");
                return false;
            }
            return true;
        }
    }

    public class ObtenerAnyoFct : MathFunction
    {
        public override String getSymbol()
        {
            return "ObtenerAño";
        }
        public override String getHelpString()
        {
            return "ObtenerAño(x)";
        }
        public override String getDescription()
        {
            return "Obtiene el año de una fecha. Devuelve un entero";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            // The year is read from the argument's Data. The result is shown as an integer.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);
            DateTime fecha = lReturnValue.Data;
            // A date in year 1, the year held by default(DateTime), together with an evaluation
            // exception, is treated as no date. The result is 0 with NulSiZero set. With an
            // exception but a real date, the year is still returned.
            if (lReturnValue.Exception != IValorCampExpr.EEvalException.e_Ok && fecha.Year == 1)
            {
                lReturnValue.VisuTipus = EVisuTipus.e_Entero;
                lReturnValue.NulSiZero = true;
                lReturnValue.Valor = 0;
            }
            else
            {
                lReturnValue.VisuTipus = EVisuTipus.e_Entero;
                lReturnValue.Valor = fecha.Year;
            }
            return lReturnValue;
        }
    }

    public class ObtenerMesFct : MathFunction
    {
        public override String getSymbol()
        {
            return "ObtenerMes";
        }
        public override String getHelpString()
        {
            return "ObtenerMes(x)";
        }
        public override String getDescription()
        {
            return "Obtiene el mes de una fecha. Devuelve un entero";
        }
        public override int getNbArgs()
        {
            return 1;
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            // Same rules as ObtenerAño, but it returns the month number, 1 to 12.
            IValorCampExpr lReturnValue = new ValorCampExpr(pArg[0]);
            DateTime fecha = lReturnValue.Data;
            // An exception together with year 1 gives 0 with NulSiZero set, as in ObtenerAño.
            if (lReturnValue.Exception != IValorCampExpr.EEvalException.e_Ok && fecha.Year == 1)
            {
                lReturnValue.VisuTipus = EVisuTipus.e_Entero;
                lReturnValue.NulSiZero = true;
                lReturnValue.Valor = 0;
            }
            else
            {
                lReturnValue.VisuTipus = EVisuTipus.e_Entero;
                lReturnValue.Valor = fecha.Month;
            }
            return lReturnValue;
        }
    }

    #endregion
}
