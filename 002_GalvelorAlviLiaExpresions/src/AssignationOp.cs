/*
 * Implements the ":=" operator at assignment precedence. Evaluating it only yields the right-hand
 * value, and tipAssignacio tags it as a plain assignment. SemanticCheck rejects any left side that
 * is not a variable item.
 */
using System.Collections;
using System.Collections.Generic;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class AssignationOp : MathOperator
    {
        public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
        {
            return IMathExprItemEvaluator.EMathOpPrecedence.e_math_op_Asignacio;
        }
        
        public override string getSymbol()
        {
            return ":=";
        }
        
        public override string getHelpString()
        {
            return "x := y";
        }
        
        public override bool isConstant()
        {
        	return false;
        }

        public override string getDescription()
        {
            return "Asignación.";
        }

        public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
        {
            // Returns a new value built from the right operand; neither varMap nor the left
            // operand is touched here.
            return new ValorCampExpr(pArg[1]);
        }

        public override IMathExprItemEvaluator.ETipusAssignacio tipAssignacio()
        {
            return IMathExprItemEvaluator.ETipusAssignacio.e_Math_Assignation;
        }
        
        public override IMathExprItemEvaluator.EItemCategory getCategory()
        {
            return IMathExprItemEvaluator.EItemCategory.e_category_operator_assignation;
        }

        public override bool SemanticCheck(int pos, IList excepcions, IVariableMap varMap,
            int nbArgs, IValorCampExpr[] pArg, IList iArg)
        {

            // Valid only when the first item-level argument exists and reports itself as a
            // variable; a null iArg or a null first entry goes to the error branch.
            if ((iArg != null) && (iArg[0] != null) && ((iArg[0] as IMathExprItemEvaluator).getType() == IMathExprItemEvaluator.EItemType.e_mathExprType_variable))
            {
                return true;
            }
            else
            {
                // Records an InvalidLValue parsing exception at pos under this operator's symbol,
                // then returns false so the check fails.
                LoadException(excepcions, EParsingExceptionID.e_MTParsingExcep_InvalidLValue, pos, getSymbol(),
                    "La asignación debe realizarse sobre variables");
                return false;
            }
        }
    }
}
