/*
 * Compares two values by the first operand's type and returns 1 when the first is greater, else 0,
 * displayed as Logic; spans, dates, strings and numbers each use their own ordering. getCategory
 * places it among logical operators.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class GreaterThanOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepRelational;
		}

		public override string getSymbol()
		{
			return ">";
		}

		public override string getHelpString()
		{
			return "x > y";
		}

		public override string getDescription()
		{
			return "Operador lógico Mayor que";
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0], pArg[1].Exception);

			iRes.VisuTipus = EVisuTipus.Logic;
			switch (pArg[0].VCTipus)
			{
				case EVCTipus.Tiempo:
					iRes.Valor = pArg[0].IncTemps > pArg[1].IncTemps ? decimal.One : decimal.Zero;
					break;
				case EVCTipus.Data:
					iRes.Valor = pArg[0].Data > pArg[1].Data ? decimal.One : decimal.Zero;
					break;
				case EVCTipus.String:
					// String.Compare without a comparison option uses the current culture, so the
					// ordering of strings can differ between cultures.
					iRes.Valor = String.Compare(pArg[0].ValStr, pArg[1].ValStr) > 0
						? decimal.One
						: decimal.Zero;
					break;
				case EVCTipus.Double:
					iRes.Valor = (pArg[0].Valor > pArg[1].Valor) ? decimal.One : decimal.Zero;
					break;
			}
			return iRes;
		}

		public override IMathExprItemEvaluator.EItemCategory getCategory()
		{
			return IMathExprItemEvaluator.EItemCategory.LogicOp;
		}
	}
}
