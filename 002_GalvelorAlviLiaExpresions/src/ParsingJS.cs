/*
 * Turns a compiled expression into arrow-function source text. CParseExpr compiles the expression
 * into an ItemInfoStack whose last item is the root. ItemInfoStack2JS walks the stack recursively
 * through each item's child indices. It emits folded constants as c(...), variables as v('name'),
 * and operators and functions as named calls over their arguments. Calls to and, or and if/si wrap
 * every argument after the first in `() => ` so those arguments are evaluated on demand.
 * Subclasses can override the two virtual hooks to name operators and functions that the built-in
 * chains don't handle.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Galvelor.AlviLia.Expresions.Properties.Resources;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
	public enum ETipoParametro { e_ENTERO, e_DECIMAL, e_CADENA, e_FECHA, e_NODEFINIDO=-1 };

	public class TraductorJS
	{
		#region External functions
        /// <summary>
        /// Default hooks report no match, which makes the translation throw ApplicationException
        /// for that item. An override returns true and a name, which is emitted followed by the
        /// parenthesised arguments.
        /// </summary>
        public virtual bool EsOperadorExt(ItemInfoStack infoStack, SItemInfo sItem, IMathExprItemEvaluator pEval, out string nomOp)
        {
			nomOp = "";
			return false;
        }

        public virtual bool EsFuncioExt(ItemInfoStack infoStack, SItemInfo sItem, IMathExprItemEvaluator pEval, out string nomFunc)
        {
			nomFunc = "";
			return false;
        }
        #endregion

		/// <summary>
		/// A single parser is shared by all instances. Traduir2JS reads dependencies from it right
		/// after compiling, so it relies on the parser still holding that compilation.
		/// </summary>
		private static CParseExpr parseExpr = new CParseExpr();

		/// <summary>
		/// One variable found under the second operand of a QuadraOp, with the sign it carries
		/// there.
		/// </summary>
		class DepsQuadre
		{
			public string nomVar;
			public bool suma;
		}

        /// <summary>
        /// On success, returns true with the text and the dependencies. On ParsingException,
        /// returns false with resultat set to the exception's Message and deps left null.
        /// ApplicationException from unsupported items is not caught and reaches the caller.
        /// </summary>
        public bool Traduir2JS(IVariableMap varMap, IFunctionMap fuMap, IOperatorMap opMap, List<string> prefixes, string expr, bool evaluarFuncConst, out string resultat, out IDependencies deps)
        {
			resultat = "";
			deps = null;
            try
            {
                ItemInfoStack pilaExec = parseExpr.CompilaObtePilaExecucioExpressio(varMap, fuMap, opMap, prefixes, expr, evaluarFuncConst);

				StringBuilder sb = new StringBuilder();
				sb.Append("(): ValEvnenia => ");
                // The root of the expression is the last item on the stack.
                ItemInfoStack2JS(pilaExec, pilaExec.Count - 1, sb);
				resultat = sb.ToString();
				deps = parseExpr.GetDependencies(varMap);
				return true; // Ok.

            }catch (Galvelor.AlviLia.Expresions.ParsingException pe)
			{
				resultat = pe.Message;
				return false;
            }
        }

        private void ItemInfoStack2JS(ItemInfoStack infoStack, int posicio, StringBuilder sb)
        {
            SItemInfo sItem = infoStack[posicio];
            // An evaluated item has already been folded to a value, so its subtree is not visited.
            if (sItem.isEvaluated)
            { //Es un constante
                TraduirConstant(sItem.val, sb);
                return;
            }
            IMathExprItemEvaluator pEval = sItem.pEval;
            switch (pEval.getType()) 
			{	
				case IMathExprItemEvaluator.EItemType.evaluator_operator:
					TraduirOperador(infoStack, sItem, pEval, sb);
					break;
                case IMathExprItemEvaluator.EItemType.evaluator_variable:
                    // Variable evaluators are cast to IValorCampExpr to reach the name.
                    TraduirVariable((IValorCampExpr)pEval, sb);
                    break;
                case IMathExprItemEvaluator.EItemType.evaluator_function:
                    TraduirFuncio(infoStack, sItem, pEval, sb);
                    break;
                default:
                    throw new ApplicationException("Tipo de item no previsto:" + pEval.getSymbol());
            }
        }

        /// <summary>
        /// A double is written with the current culture, and commas are replaced with dots, so 3,5
        /// under a decimal-comma culture becomes c(3.5). Any other type becomes a single-quoted
        /// string. Backslashes are escaped before apostrophes so the added escapes are not doubled:
        /// it's becomes c('it\'s').
        /// </summary>
        private void TraduirConstant(IValorCampExpr val, StringBuilder sb)
        {
			sb.Append("c(");
            if(val.VCTipus == EVCTipus.MFC_Double)
            {
				sb.Append(val.Valor.ToString().Replace(',','.'));

            }else{
        		sb.Append("'");
				sb.Append(val.ValStr.Replace("\\", "\\\\").Replace("'", "\\'"));
				sb.Append("'");
            }
			sb.Append(")");
        }

        private void TraduirVariable(IValorCampExpr val, StringBuilder sb)
        {
            // The variable name is inserted as is between single quotes.
            sb.Append("v('");
            sb.Append(val.Nom);
            sb.Append("')");
        }


        /// <summary>
        /// Maps the operator's class to a call name and emits name(args). For and/or, the second
        /// operand is wrapped so it is evaluated lazily: a and b gives and(A, () =&gt; B). Unary
        /// plus emits only its operand, with no call around it. QuadraOp also appends the signed
        /// variable list after its arguments.
        /// </summary>
        private void TraduirOperador(ItemInfoStack infoStack, SItemInfo sItem, IMathExprItemEvaluator pEval, StringBuilder sb)
        {
			bool parsNomesPrimer = false, ambClausQuadre = false;
            if(pEval is AssignationOp)
            {
                sb.Append("assig");
            }else if(pEval is  AddOp)
            {
                sb.Append("add");
            }else if(pEval is MinusOp)
            {
                sb.Append("minus");
            }else if(pEval is MultOp)
            {
                sb.Append("mult");
            }else if(pEval is DivOp)
            {
                sb.Append("div");
            }else if(pEval is ModuloOp)
            {
                sb.Append("mod");
            }else if(pEval is EqualOp)
            {
                sb.Append("eq");
            }else if(pEval is NotEqualOp)
            {
                sb.Append("nEq");
            }else if(pEval is GreaterThanOp)
            {
                sb.Append("gt");
            }else if(pEval is GreaterEqualThanOp)
            {
                sb.Append("gtEq");
            }else if(pEval is LesserThanOp)
            {
                sb.Append("ls");
            }else if(pEval is LesserEqualThanOp)
            {
                sb.Append("lsEq");
            }else if(pEval is AndOp)
            {
                sb.Append("and");
				parsNomesPrimer = true;
            }else if(pEval is OrOp)
            {
                sb.Append("or");
				parsNomesPrimer = true;
            }else if(pEval is UnaryNotOp)
            {
                sb.Append("not");
            }else if(pEval is UnaryAddOp)
            {
                TraduirParsOpFunc(infoStack, sItem, parsNomesPrimer, sb);
                return; //No se le ponen los parentesis a él mismo.
            }else if (pEval is UnaryMinusOp)
            {
                sb.Append("uMinus");
			}else if(pEval is SepOp)
			{
				sb.Append("sep");
            }else if(pEval is QuadraOp)
            {
                sb.Append("quad");
				ambClausQuadre = true;
			}else
            {
				String nomOp;
				if(EsOperadorExt(infoStack, sItem, pEval, out nomOp)){
					sb.Append(nomOp);
				}else{
					throw new ApplicationException("Tipo de operador no soportado:" + pEval.getSymbol());
				}
			}
            sb.Append("(");
            TraduirParsOpFunc(infoStack, sItem, parsNomesPrimer, sb);
            if (ambClausQuadre)
                ObtenirClausSigneQuadre(infoStack, sItem, sb); 
            sb.Append(")");
        }

        /// <summary>
        /// For if and si, the branches after the condition become lazy: iff(C, () =&gt; A, () =&gt;
        /// B). A function with no children is emitted as a bare name, without parentheses.
        /// </summary>
        private void TraduirFuncio(ItemInfoStack infoStack, SItemInfo sItem, IMathExprItemEvaluator pEval, StringBuilder sb)
        {
            bool parsNomesPrimer = false;
			if(pEval is EsNuloFct)
			{
                sb.Append("isNull");
            }else if(pEval is IfFct || pEval is SiFct)
			{
                sb.Append("iff");
				parsNomesPrimer = true;
            }else if(pEval is AbsFct)
            {
                sb.Append("abs");
            }else if(pEval is MaxFct)
			{
                sb.Append("max");
            }else if(pEval is MinFct)
			{
                sb.Append("min");
            }else if(pEval is  EsFechaValidaFct)
			{
                sb.Append("esFecha");
            }else if(pEval is  FechaFct)
			{
                sb.Append("fecha");
            }else if(pEval is  SubStrFct)
			{
                sb.Append("subStr");
            }else if(pEval is  ObtenerAnyoFct)
			{
                sb.Append("oAnyo");
			}else if(pEval is  ObtenerMesFct)
			{
                sb.Append("oMes");
			}else if(pEval is  ObtenerDiaFct)
			{
                sb.Append("oDia");
			}else if(pEval is  ParamCuadra2Fct || pEval is  ParamQuadraFct)
			{
				sb.Append("parsQ");
			}else{
				String nomFunc;
				if(EsFuncioExt(infoStack, sItem, pEval, out nomFunc)){
					sb.Append(nomFunc);
				}else{
					throw new ApplicationException("Tipo de función no soportada:" + pEval.getSymbol());
				}
			}
			if(sItem.pFillsNode != null && sItem.pFillsNode.Length > 0)
			{
				sb.Append("(");
				TraduirParsOpFunc(infoStack, sItem, parsNomesPrimer, sb);
				sb.Append(")");
			}
        }

        /// <summary>
        /// A child index of 0 or more points to another stack item, which is translated
        /// recursively. A negative index means the argument is a constant stored in pArg at the
        /// same position. When aPartirSegonParFunc is set, every argument except the first is
        /// wrapped as `() =&gt; `.
        /// </summary>
        private void TraduirParsOpFunc(ItemInfoStack infoStack, SItemInfo sItem, bool aPartirSegonParFunc, StringBuilder sb)
        {
            if (sItem.pFillsNode == null)
                return;
            for (int i=0; i < sItem.pFillsNode.Length; i++)
			{
				if(i != 0)
				{
					sb.Append(", ");
					if(aPartirSegonParFunc)
						sb.Append("() => "); //S'ha d'evaluar sobre demanda
				}
                int idxFill = sItem.pFillsNode[i];
                if (idxFill >= 0)
                {
                    ItemInfoStack2JS(infoStack, idxFill, sb);
                }
                else
                {
                    IValorCampExpr constant = sItem.pArg[i];
					TraduirConstant(constant, sb);
                }
			}
        }

        /// <summary>
        /// Acts only when a second operand exists and is a stack node. It collects the variables
        /// under that operand with their signs and appends them as one string constant, for example
        /// `, c('a,1,b,0')`, where 1 means suma is true. Nothing is appended when no variable is
        /// found.
        /// </summary>
        private void ObtenirClausSigneQuadre(ItemInfoStack infoStack, SItemInfo sItem, StringBuilder sb)
        {
            if (sItem.pFillsNode == null || sItem.pFillsNode.Length < 2 || sItem.pFillsNode[1] < 0)
                return;
            List<DepsQuadre> llistaDeps = new List<DepsQuadre>();
            RecorrerArbreQuadre(infoStack, sItem.pFillsNode[1], true, llistaDeps);
            if (llistaDeps.Count > 0)
            {
                sb.Append(", c('");
                for (int i = 0; i < llistaDeps.Count; i++)
                {
                    DepsQuadre d = llistaDeps[i];
                    if (i > 0)
                    {
                        sb.Append(",");
                    }
                    sb.Append(d.nomVar);
                    sb.Append(",");
                    sb.Append(d.suma?"1":"0");
                }
                sb.Append("')");
            }
        }

        /// <summary>
        /// An assignable node is recorded with the current sign. Otherwise, the node's children are
        /// visited only if TipQuadre(0) is not quadra_noQuadre. The sign flips for children marked
        /// quadra_express, so two nested flips restore it. Constant arguments (negative indices)
        /// are skipped.
        /// </summary>
        private void RecorrerArbreQuadre(ItemInfoStack infoStack, int idxNode, bool esSuma, List<DepsQuadre> llistaDeps)
        {
            SItemInfo sItem = infoStack[idxNode];
            if (sItem.pEval.isAssignable())
            {
                DepsQuadre d = new DepsQuadre();
                d.nomVar = ((IValorCampExpr)sItem.pEval).Nom;
                d.suma = esSuma;
                llistaDeps.Add(d);
            }
            else
            {
                if (sItem.pEval.TipQuadre(0) != IMathExprItemEvaluator.ETipusQuadre.quadra_noQuadre)
                {
					for (int i=0; i < sItem.nbArgs; ++i)
					{
						if(sItem.pFillsNode[i] < 0)
							continue;
						if(sItem.pEval.TipQuadre(i) == IMathExprItemEvaluator.ETipusQuadre.quadra_express)
						{
							RecorrerArbreQuadre(infoStack, sItem.pFillsNode[i], !esSuma, llistaDeps);
						}else{
							RecorrerArbreQuadre(infoStack, sItem.pFillsNode[i], esSuma, llistaDeps);
						}
					}
                }
            }
        }
    }
}
