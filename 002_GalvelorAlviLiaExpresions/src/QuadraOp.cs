/*
 * Implements the "#" operator. The operator is ranked with assignment precedence and category, and
 * tipAssignacio tags it as AssignationQuadre. Evaluating it returns the first operand minus the
 * second, kept in the first operand's type, and the operator reports itself as not constant.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class QuadraOp : MathOperator
    {
        public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
        {
            return IMathExprItemEvaluator.EMathOpPrecedence.e_math_op_Asignacio;
        }
        
        public override bool isConstant()
        {
        	return false;
        }
        
        public override string getSymbol()
        {
            return "#";
        }

        public override string getHelpString()
        {
            return "x # y";
        }

        public override string getDescription()
        {
            return "Cuadre.";
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            // Starts from the first operand with the second's Exception, then overwrites the field
            // that holds the difference for that type.
            IValorCampExpr ret = new ValorCampExpr(pArg[0], pArg[1].Exception);
            switch (pArg[0].VCTipus)
            {
                case EVCTipus.e_VCType_IncTemps:
                    ret.IncTemps = pArg[0].IncTemps - pArg[1].IncTemps;
                    break;
                case EVCTipus.e_VCType_Data:
                    // Two dates subtract into a time increment stored in IncTemps, with the
                    // display type set to datetime.
                    ret.VisuTipus = EVisuTipus.e_VType_Datetime;
                    ret.IncTemps = pArg[0].Data - pArg[1].Data;
                    break;
                case EVCTipus.e_VCType_Txt:
                    // Text cannot be subtracted, so the result is flagged InvalidValueVC while the
                    // Valor difference is still computed.
                    ret.Exception = IValorCampExpr.EEvalException.e_EvalExcep_InvalidValueVC;
                    ret.Valor = pArg[0].Valor - pArg[1].Valor;
                    break;
                case EVCTipus.e_VCType_Number:
                    // For example, 10 # 4 gives Valor 6 and 4 # 10 gives -6.
                    ret.Valor = pArg[0].Valor - pArg[1].Valor;
                    break;
            }
            return ret;
        }

        public override IMathExprItemEvaluator.ETipusAssignacio tipAssignacio()
        {
            return IMathExprItemEvaluator.ETipusAssignacio.e_Math_AssignationQuadre;
        }

        public override IMathExprItemEvaluator.EItemCategory getCategory()
        {
            return IMathExprItemEvaluator.EItemCategory.e_category_operator_assignation;
        }
    }
}
