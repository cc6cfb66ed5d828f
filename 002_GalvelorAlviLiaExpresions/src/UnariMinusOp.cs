/*
 * Defines unary minus and unary plus. Minus negates a day-count span when the operand is displayed
 * as NumDies, and otherwise negates the numeric value and marks it Logic; plus returns a new value
 * built from its operand. Minus reports TipusDerecha from TipQuadre, plus TipusIzquierda.
 */
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class UnaryMinusOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepUnary;
		}

		public override string getSymbol()
		{
			return "-";
		}

		public override string getHelpString()
		{
			return "-x";
		}

		public override string getDescription()
		{
			return "Operador unario negativo";
		}

		public override bool oneArgumentOp()
		{
			return true;
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0]);

			// A date difference from MinusOp carries NumDies, so negating it flips the span, e.g.
			// 10 days becomes -10 days.
			if (iRes.VisuTipus == EVisuTipus.NumDies)
			{
				iRes.IncTemps = -iRes.IncTemps;
			}
			else
			{
				iRes.VisuTipus = EVisuTipus.Logic;
				iRes.Valor = -pArg[0].Valor;
			}

			return iRes;
		}

		public override IMathExprItemEvaluator.ETipusQuadre TipQuadre(int nArg)
		{
			return IMathExprItemEvaluator.ETipusQuadre.TipusDerecha;
		}
	}

	class UnaryAddOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepUnary;
		}

		public override string getSymbol()
		{
			return "+";
		}

		public override string getHelpString()
		{
			return "+x";
		}

		public override string getDescription()
		{
			return "Operador unario positivo";
		}

		public override bool oneArgumentOp()
		{
			return true;
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			// Nothing is changed; the result is only constructed from the operand.
			return new ValorCampExpr(pArg[0]);
		}

		public override IMathExprItemEvaluator.ETipusQuadre TipQuadre(int nArg)
		{
			return IMathExprItemEvaluator.ETipusQuadre.TipusIzquierda;
		}
	}
}
