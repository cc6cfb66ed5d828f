/*
 * Implements the "=" comparison, which produces 1 or 0 shown as a logical value. Time increments,
 * dates and text are matched exactly. Numbers are rounded first, so two numbers are equal whenever
 * their rounded values match. NotEqualOp follows the same steps with the opposite result.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class EqualOp : MathOperator
    {
        public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
        {
            return IMathExprItemEvaluator.EMathOpPrecedence.e_math_op_Comparacio;
        }

        public override string getSymbol()
        {
            return "=";
        }
        
        public override string getHelpString()
        {
            return "x = y";
        }

        public override string getDescription()
        {
            return "Operador lógico Igual que.";
        }
    
        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            // Built from the first operand and carries the second operand's Exception; VisuTipus
            // is forced to logical whatever the operand type.
            IValorCampExpr res = new ValorCampExpr(pArg[0], pArg[1].Exception);
            res.VisuTipus = EVisuTipus.e_VType_Logic;
            
            switch (pArg[0].VCTipus)
            {
                case EVCTipus.e_VCType_IncTemps:
                    res.Valor = (pArg[0].IncTemps == pArg[1].IncTemps? 1: 0);
                    break;
                case EVCTipus.e_VCType_Data:
                    res.Valor = (pArg[0].Data == pArg[1].Data ? 1 : 0);
                    break;
                case EVCTipus.e_VCType_Txt:
                    // string.Compare with two arguments is culture-sensitive and case-sensitive,
                    // so "a" and "A" are not equal.
                    res.Valor = (string.Compare(pArg[0].ValStr, pArg[1].ValStr) == 0 ? 1 : 0);
                    break;
                case EVCTipus.e_VCType_Number:
                    // Both sides go through Arrodonir.RoundSimArit with 5 before comparing; the
                    // raw decimals are never compared directly.
                    res.Valor = (Arrodonir.RoundSimArit(pArg[0].Valor, 5) == Arrodonir.RoundSimArit(pArg[1].Valor, 5) ? 1 : 0);
                    break;
            }
            return res;
        }
    
        public override IMathExprItemEvaluator.EItemCategory getCategory()
        {
            return IMathExprItemEvaluator.EItemCategory.e_category_operator_arith;
        }
    }
}
