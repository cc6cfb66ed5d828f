/*
 * Subtracts the second value from the first: numbers subtract, a date minus a time span moves the
 * date back, and a date minus a date yields a span of days. TipQuadre reports TipusDerecha for
 * argument index 1 and TipusIzquierda for every other index.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class MinusOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepSum;
		}

		public override string getSymbol()
		{
			return "-";
		}

		public override string getHelpString()
		{
			return "x - y";
		}

		public override string getDescription()
		{
			return "Operator Resta";
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0], pArg[1].Exception);

			switch (iRes.VCTipus)
			{
				case EVCTipus.Double:
				{
					iRes.Valor = pArg[0].Valor - pArg[1].Valor;
					break;
				}
				case EVCTipus.String:
				{
					// Strings still subtract their Valor but are flagged InvalidType.
					iRes.Exception = IValorCampExpr.EEvalException.InvalidType;
					iRes.Valor = pArg[0].Valor - pArg[1].Valor;
					break;
				}
				case EVCTipus.Data:
				{
					if (pArg[1].VCTipus == EVCTipus.Tiempo)
					{
						iRes.Data = pArg[0].Data - pArg[1].IncTemps;
					}
					else if (pArg[1].VCTipus == EVCTipus.Data)
					{
						// Date minus date stores the TimeSpan in IncTemps and switches display to
						// NumDies, e.g. dates ten days apart give a 10-day span.
						iRes.VisuTipus = EVisuTipus.NumDies;
						iRes.IncTemps = pArg[0].Data - pArg[1].Data;
					}
					else
					{
						iRes.Exception = IValorCampExpr.EEvalException.InvalidType;
					}
					break;
				}
			}

			return iRes;
		}

		public override IMathExprItemEvaluator.ETipusQuadre TipQuadre(int nArg)
		{
			if (nArg == 1)
			{
				return IMathExprItemEvaluator.ETipusQuadre.TipusDerecha;
			}

			return IMathExprItemEvaluator.ETipusQuadre.TipusIzquierda;
		}
	}
}
