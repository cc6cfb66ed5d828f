/*
 * Raises the first value to the power of the second by converting both to double for Math.Pow and
 * converting the result back to decimal. Zero raised to a negative power returns 1 flagged
 * NegBaseZeroExp instead of calling Math.Pow; types other than string and number are computed too
 * but flagged InvalidType.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class ExpOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepPow;
		}

		public override string getSymbol()
		{
			return "^";
		}

		public override string getHelpString()
		{
			return "x ^ y";
		}

		public override string getDescription()
		{
			return "Calcula x elevado a la potencia de y";
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0], pArg[1].Exception);

			switch (iRes.VCTipus)
			{
				default:
					iRes.Exception = IValorCampExpr.EEvalException.InvalidType;
					iRes.VisuTipus = EVisuTipus.Logic;

					// A NaN or out-of-range Math.Pow result, e.g. from (-8) ^ 0.5, makes the
					// decimal cast throw OverflowException.
					if ((pArg[0].Valor == decimal.Zero) && (pArg[1].Valor < decimal.Zero))
					{
						iRes.Exception = IValorCampExpr.EEvalException.NegBaseZeroExp;
						iRes.Valor = decimal.One;
					}
					else
						iRes.Valor = (decimal)Math.Pow((double) pArg[0].Valor, (double) pArg[1].Valor);
					break;
				case EVCTipus.String:
				case EVCTipus.Double:
					iRes.VisuTipus = EVisuTipus.Logic;
					// e.g. 0 ^ -2 gives 1 with NegBaseZeroExp, while 2 ^ 0.5 passes through double
					// and returns about 1.4142.
					if ((pArg[0].Valor == decimal.Zero) && (pArg[1].Valor < decimal.Zero))
					{
						iRes.Exception = IValorCampExpr.EEvalException.NegBaseZeroExp;
						iRes.Valor = decimal.One;
					}
					else
						iRes.Valor = (decimal) Math.Pow((double) pArg[0].Valor, (double) pArg[1].Valor);
					break;
			}
			return iRes;
		}
	}
}
