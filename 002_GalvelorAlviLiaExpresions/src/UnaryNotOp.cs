/*
 * Logical negation: a zero value becomes 1 and any nonzero value becomes 0, e.g. NOT 0 gives 1 and
 * NOT -3 gives 0. getCategory reports it as a Function rather than a logical operator.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class UnaryNotOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepUnary;
		}

		public override string getSymbol()
		{
			return "NOT";
		}

		public override string getHelpString()
		{
			return "NOT x";
		}

		public override string getDescription()
		{
			return "Negación unaria";
		}

		public override bool oneArgumentOp()
		{
			return true;
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0]);

			switch (iRes.VCTipus)
			{
				// Types other than string and number are negated but flagged InvalidType.
				default:
					iRes.Exception = IValorCampExpr.EEvalException.InvalidType;
					iRes.VisuTipus = EVisuTipus.Logic;
					iRes.Valor = pArg[0].Valor == decimal.Zero ? decimal.One : decimal.Zero;
					break;
				case EVCTipus.String:
					// Strings switch to Logic display, while numbers below keep whatever display
					// type the operand had.
					iRes.VisuTipus = EVisuTipus.Logic;
					iRes.Valor = pArg[0].Valor == decimal.Zero ? decimal.One : decimal.Zero;
					break;
				case EVCTipus.Double:
					iRes.Valor = pArg[0].Valor == decimal.Zero ? decimal.One : decimal.Zero;
					break;
			}
			return iRes;
		}

		public override IMathExprItemEvaluator.EItemCategory getCategory()
		{
			return IMathExprItemEvaluator.EItemCategory.Function;
		}
	}
}
