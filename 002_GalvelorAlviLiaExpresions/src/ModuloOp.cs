/*
 * Computes the remainder of dividing the first value by the second with decimal %, returning 0
 * flagged DivZero for a zero divisor. Types other than string and number still compute but are
 * flagged InvalidType, unless DivZero replaces that flag.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	internal class ModuloOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepMod;
		}

		public override string getSymbol()
		{
			return "%";
		}

		public override string getHelpString()
		{
			return "x % y";
		}

		public override string getDescription()
		{
			return "Módulo, resto de la división x entre y";
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0], pArg[1].Exception);

			switch (iRes.VCTipus)
			{
				default:
					iRes.Exception = IValorCampExpr.EEvalException.InvalidType;
					iRes.VisuTipus = EVisuTipus.Logic;

					if (pArg[1].Valor == decimal.Zero)
					{
						iRes.Exception = IValorCampExpr.EEvalException.DivZero;
						iRes.Valor = decimal.Zero;
					}
					else
						iRes.Valor = pArg[0].Valor % pArg[1].Valor;
					break;
				case EVCTipus.String:
				case EVCTipus.Double:
					iRes.VisuTipus = EVisuTipus.Logic;
					// Decimal % keeps the dividend's sign, e.g. -7 % 3 gives -1 and 7.5 % 2 gives
					// 1.5.
					if (pArg[1].Valor == decimal.Zero)
					{
						iRes.Exception = IValorCampExpr.EEvalException.DivZero;
						iRes.Valor = decimal.Zero;
					}
					else
						iRes.Valor = pArg[0].Valor % pArg[1].Valor;
					break;
			}

			return iRes;
		}
	}
}
