/*
 * Defines the AND, OR and ';' separator operators, each combining two values into a 1 or 0 result
 * displayed as Logic. AND and OR also tell the caller, through MarcaEvaluaRama, whether the second
 * child of a node still needs evaluating once the first child's value is known: a zero left side
 * settles AND, a nonzero left side settles OR.
 */
using System;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	class AndOp : MathOperator
	{
		/// <summary>
		/// Fills ayudaM from getSymbol, getDescription and getHelpString, so editing a getter also
		/// changes the help record.
		/// </summary>
		public override void EstablecerAyuda()
		{
			ayudaM.Nombre = getSymbol();
			ayudaM.Descripcion = getDescription();
			ayudaM.DescripcionFuncPars = getHelpString();
		}

		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepAnd;
		}

		public override string getSymbol()
		{
			return "AND";
		}

		public override string getHelpString()
		{
			return "a AND b";
		}

		public override string getDescription()
		{
			return "Operador lógico AND. Retorna 1 si a!=0 y b!=0, 0 si a==0 o b==0";
		}

		public override bool isLogic()
		{
			return true;
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0], pArg[1].Exception);

			iRes.VisuTipus = EVisuTipus.Logic;
			switch (pArg[0].VCTipus)
			{
				case EVCTipus.Tiempo:
				{
					// Spans count as true only when strictly above zero, so a negative span is
					// false, e.g. 2 h AND -1 h gives 0.
					iRes.Valor = (pArg[0].IncTemps.Ticks > 0 && pArg[1].IncTemps.Ticks > 0) ? decimal.One : decimal.Zero;
					break;
				}
				case EVCTipus.Data:
				{
					// Dates are flagged InvalidType, yet a result is still computed from Valor.
					iRes.Exception = IValorCampExpr.EEvalException.InvalidType;
					iRes.Valor = (pArg[0].Valor != decimal.Zero && pArg[1].Valor != decimal.Zero) ? decimal.One : decimal.Zero;
					break;
				}
				case EVCTipus.String:
				case EVCTipus.Double:
				{
					iRes.Valor = (pArg[0].Valor != decimal.Zero && pArg[1].Valor != decimal.Zero) ? decimal.One : decimal.Zero;
					break;
				}
			}

			return iRes;
		}

		/// <summary>
		/// Only the first child (pFillsNode[0]) decides anything; a call for any other node clears
		/// both outputs to -1.
		/// </summary>
		public override void MarcaEvaluaRama(int nodeActual, int nodePare, int[] pFillsNode, IValorCampExpr[] pArg, ref int nodoEval, ref int nodoNoEval)
		{
			if (nodeActual != pFillsNode[0])
			{
				nodoEval = nodoNoEval = -1;
				return;
			}

			// A zero left side already makes AND 0, so the second child goes into nodoNoEval to be
			// skipped; otherwise it goes into nodoEval.
			if (pArg[0].Valor == decimal.Zero)
			{
				nodoNoEval = pFillsNode[1];
				nodoEval = -1;
				return;
			}

			nodoEval = pFillsNode[1];
			nodoNoEval = -1;
			return;
		}
	}

	class OrOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepOr;
		}

		public override string getSymbol()
		{
			return "OR";
		}

		public override string getHelpString()
		{
			return "a OR b";
		}

		public override string getDescription()
		{
			return "Operador lógico OR. Retorna 1 si a!=0 ó b!=0, 0 si a==0 y b==0";
		}

		public override bool isLogic()
		{
			return true;
		}

		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0], pArg[1].Exception);

			iRes.VisuTipus = EVisuTipus.Logic;
			switch (pArg[0].VCTipus)
			{
				case EVCTipus.Tiempo:
				{
					// Same positive-ticks rule as AND, e.g. -1 h OR 0 h gives 0, since neither
					// span is above zero.
					iRes.Valor = (pArg[0].IncTemps.Ticks > 0 || pArg[1].IncTemps.Ticks > 0) ? decimal.One : decimal.Zero;
					break;
				}
				case EVCTipus.Data:
				{
					iRes.Exception = IValorCampExpr.EEvalException.InvalidType;
					iRes.Valor = (pArg[0].Valor != decimal.Zero || pArg[1].Valor != decimal.Zero) ? decimal.One : decimal.Zero;
					break;
				}
				case EVCTipus.String:
				case EVCTipus.Double:
				{
					iRes.Valor = (pArg[0].Valor != decimal.Zero || pArg[1].Valor != decimal.Zero) ? decimal.One : decimal.Zero;
					break;
				}
			}

			return iRes;
		}

		/// <summary>
		/// Mirror of AndOp.MarcaEvaluaRama: a nonzero left side already makes OR true, so the
		/// second child goes into nodoNoEval; a zero left side sends it to nodoEval.
		/// </summary>
		public override void MarcaEvaluaRama(int nodeActual, int nodePare, int[] pFillsNode, IValorCampExpr[] pArg, ref int nodoEval, ref int nodoNoEval)
		{
			if (nodeActual != pFillsNode[0])
			{
				nodoEval = nodoNoEval = -1;
				return;
			}

			if (pArg[0].Valor != decimal.Zero)
			{
				nodoNoEval = pFillsNode[1];
				nodoEval = -1;
				return;
			}

			nodoEval = pFillsNode[1];
			nodoNoEval = -1;
			return;
		}
	}

	class SepOp : MathOperator
	{
		public override IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
		{
			return IMathExprItemEvaluator.EMathOpPrecedence.mepSeparator;
		}

		public override string getSymbol()
		{
			return ";";
		}

		public override string getHelpString()
		{
			return "separador";
		}

		public override string getDescription()
		{
			return "Operador de separación.";
		}

		/// <summary>
		/// Combines both sides as OR does, giving 1 when either value is nonzero or either span
		/// positive, and does not override MarcaEvaluaRama.
		/// </summary>
		public override IValorCampExpr evaluate(IVariableMap varMap, int nbArgs, IValorCampExpr[] pArg)
		{
			IValorCampExpr iRes = new ValorCampExpr(pArg[0], pArg[1].Exception);

			iRes.VisuTipus = EVisuTipus.Logic;
			switch (pArg[0].VCTipus)
			{
				case EVCTipus.Tiempo:
				{
					iRes.Valor = (pArg[0].IncTemps.Ticks > 0 || pArg[1].IncTemps.Ticks > 0) ? decimal.One : decimal.Zero;
					break;
				}
				case EVCTipus.Data:
				case EVCTipus.String:
				case EVCTipus.Double:
				{
					iRes.Valor = (pArg[0].Valor != decimal.Zero || pArg[1].Valor != decimal.Zero) ? decimal.One : decimal.Zero;
					break;
				}
			}

			return iRes;
		}
	}
}
