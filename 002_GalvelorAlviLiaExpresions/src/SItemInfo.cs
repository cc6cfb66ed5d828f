using System;

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Un node de la pila d'execució d'una expressió compilada. Els fills sempre precedeixen el
    /// pare a la pila; pFillsNode[i] &lt; 0 vol dir que l'argument i és la constant pArg[i].
    /// Els avaluadors no es serialitzen: Completa_Stack els recupera per itemType i itemID.
    /// </summary>
    [Serializable]
    public class SItemInfo
    {
        public bool isEvaluated;
        public IValorCampExpr val;
        [NonSerialized]
        public IMathExprItemEvaluator pEval;
        public SItemInfo pParent;
        [NonSerialized]
        public IMathExprItemEvaluator pParentEval;
        public IValorCampExpr[] pArg = new IValorCampExpr[0];
        public int nParentArg = -1;
        public int nParentNode = -1;
        public int nbArgs;
        public int[] pFillsNode = new int[0];
        public int exprStrPos;
        public IMathExprItemEvaluator.EItemType itemType;
        public string itemID;
        public bool aEvaluar = true;

        /// <summary>
        /// Cal avaluar el node: no és una constant ja avaluada ni és en una branca descartada.
        /// </summary>
        public bool Avaluar
        {
            get { return aEvaluar && !isEvaluated; }
        }
    }
}
