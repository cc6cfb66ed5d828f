/*
 * Holds an expression compiled into a flat stack of SItemInfo nodes and evaluates it from the
 * bottom up. Each node that is marked for evaluation is computed from the argument slots its
 * children filled, then writes its own value into its parent's slot, so the last node ends up
 * holding the result. Variable nodes are rebound to whichever IVariableMap is passed to evaluate.
 * Logical operators can switch child subtrees on or off, and assignment nodes write results back
 * into variables, including a rounding ("Cuadre") correction. Serialization stores only the source
 * text and the stack, so the static DeSerialize methods call Completa_Stack afterwards to reattach
 * evaluators and parent links from the supplied maps.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Galvelor.AlviLia;

/// @defgroup  Expresions Expresions
/// Fnciones administrativas para la sintaxis de expresiones matemáticas
/// @ingroup Comu

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Representa una expresion compilada
    /// </summary>
    /// @ingroup Expresions
    [Serializable]
    public class CEvalExpr : System.Runtime.Serialization.ISerializable
    {
        /// <summary>
        /// Nodes in evaluation order: children always come before their parent, and the last entry
        /// is the root whose value is the expression's result.
        /// </summary>
        protected ItemInfoStack m_itemStack;
        /// <summary>
        /// Besides debugging, StringValors re-tokenizes this text to rebuild the expression with
        /// its values.
        /// </summary>
        protected string m_expression; ///< Nomes per depurar
        /// <summary>
        /// The map the variable evaluators were last bound to; the deserialization constructor
        /// leaves it null, so the first evaluate call always rebinds.
        /// </summary>
        protected IVariableMap varMapAssociat;

        //--------------------------------------------------------------------------------------------------INICI--GLOBALS
        public CEvalExpr()
        {
            // A fresh expression holds a single placeholder node; EstaCompilat reports false until
            // this is replaced by a compiled stack.
            m_itemStack = new ItemInfoStack();
            pushDummyValue();
            m_expression = String.Empty;
        }

        /// <summary>
        /// Restores only the stack and the text; evaluators and parent links are filled in by
        /// Completa_Stack, which the static DeSerialize methods call.
        /// </summary>
        public CEvalExpr(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
        {
            m_itemStack = (ItemInfoStack)info.GetValue("ItemStack", typeof(ItemInfoStack));
            m_expression = info.GetString("expr");
        }

        /// <summary>
        /// Walks the stack from first to last, skipping nodes not marked for evaluation. Before the
        /// walk, variable nodes are rebound to varMap, and a node whose value can't be computed
        /// yields zero with an error code instead of throwing. For a new CEvalExpr() the root is
        /// the dummy with isEvaluated set, so the NotCompiled dummy value is returned without any
        /// work.
        /// </summary>
        public IValorCampExpr evaluate(IVariableMap varMap)
        {
            SItemInfo itemIter = null;

            if(m_itemStack[m_itemStack.Count-1].isEvaluated)
            {
                // Tot es constant, ja està evaluat, però es pot cridar de nou
                return m_itemStack[m_itemStack.Count - 1].val;
            }

            // Must run before the loop so that variable nodes read from this map and not from one
            // used in an earlier call.
            AssociarVariableMap(varMap);

            // El recorregut sempre és del fons a la superficie. És a dir, no pot haver-hi un node que avaluï als seus peus.
            for (int i = 0; i < m_itemStack.Count; i++)
            {
                itemIter = m_itemStack[i];
                if (!itemIter.Avaluar)
                    continue;
                
                // Without an evaluator the node becomes a numeric zero; only variable nodes are
                // also flagged VarNotExist, while the dummy keeps no error code.
                if (itemIter.pEval == null)  // El dummy de l'inici o una variable que no és al varMap
                {
                    itemIter.val = new ValorCampExpr();
                    itemIter.val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
                    itemIter.val.Valor = decimal.Zero;
                    if (itemIter.itemType == IMathExprItemEvaluator.EItemType.VARIABLE)
                        itemIter.val.Exception = IValorCampExpr.EEvalException.VarNotExist;   // la variable no és al varMap
                    if (itemIter.pParent != null)
                        itemIter.pParent.pArg[itemIter.nParentArg] = itemIter.val;      // Paso al valor al fill que per al parent es el seu ‘argument’ de la funció.
                }
                else
                {
                    try
                    {
                        // Any exception from the evaluator, for example an OverflowException from
                        // a decimal conversion, becomes a zero value tagged MathError, so one bad
                        // node does not abort the walk.
                        itemIter.val = itemIter.pEval.evaluate(varMap, itemIter.nbArgs, itemIter.pArg);
                    }
                    catch (Exception)
                    {
                        itemIter.val = new ValorCampExpr(new ValorCampExpr(decimal.Zero), IValorCampExpr.EEvalException.MathError);
                    }
                    if (itemIter.pParent != null)
                        itemIter.pParent.pArg[itemIter.nParentArg] = itemIter.val;      // Paso al valor al fill que per al parent es el seu ‘argument’ de la funció.

                    // any assignacio?
                    ferAssignacio(varMap, itemIter);
                    /* si l'evaluació de l'expressió 'itemIter' és de tipus logic 
                     * cal desmarcar els nodes dels seus fills que no cal evaluar
                     */
                    if (itemIter.nParentNode >= 0)
                    {
                        SItemInfo parentInfo;
                        parentInfo = m_itemStack[itemIter.nParentNode];
                        // When the parent is a logical operator, it is asked, after each child is
                        // evaluated, which branches still matter. The subtree rooted at nodeIni is
                        // then marked for evaluation and the one at nodeFi is marked to skip, and
                        // a -1 from either leaves that side untouched.
                        if (parentInfo.pEval != null && parentInfo.pEval.isLogic())
                        {
                            int nodeIni = -1;
                            int nodeFi = -1;
                            parentInfo.pEval.MarcaEvaluaRama(i, itemIter.nParentNode, parentInfo.pFillsNode, parentInfo.pArg, ref nodeIni, ref nodeFi);
                            RecorreArbreAvalua(nodeIni, true);
                            RecorreArbreAvalua(nodeFi, false);
                        }
                    }
                }
            }

            if (m_itemStack.Count == 0)
                return null;

            // After the loop itemIter is the last node, so this is the root's value.
            return itemIter.val;
        }

        public static string debugArray()
        {
            StringBuilder aux = new StringBuilder(1000);
            return aux.ToString();
        }
        //--------------------------------------------------------------------------------------------------FI--GLOBALS
        #region ser/deSer
        //--------------------------------------------------------------------------------INICI--SERIALITZACIO I DESSERIALITZACIO
        [System.Security.Permissions.SecurityPermissionAttribute(System.Security.Permissions.SecurityAction.LinkDemand, Flags = System.Security.Permissions.SecurityPermissionFlag.SerializationFormatter)]
        public virtual void GetObjectData(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
        {
            // Fixes the assembly name written to the stream, so the data binds to this assembly
            // when read back.
            info.AssemblyName = "Galvelor.AlviLia.Expresions";
            info.AddValue("expr", m_expression);
            info.AddValue("ItemStack", m_itemStack);
        }

        public virtual void Serialize(System.IO.Stream os)
        {
            Serialitzador.Serialize(os, this);
        }

        public static CEvalExpr DeSerialize(System.IO.Stream ism, IVariableMap varMap, IFunctionMap fuMap, IOperatorMap opMap)
        {
            // Completa_Stack has to follow, or every node keeps no evaluator and evaluate would
            // treat them all as zero.
            CEvalExpr expressio = Serialitzador.DeSerialize(ism) as CEvalExpr;

            expressio.Completa_Stack(varMap, fuMap, opMap);

            return expressio;
        }

        public virtual string Serialize()
        {
            return Serialitzador.Serialize(this);
        }

        public static CEvalExpr DeSerialize(string str, IVariableMap varMap, IFunctionMap fuMap, IOperatorMap opMap)
        {
            CEvalExpr expressio = Serialitzador.DeSerialize(str) as CEvalExpr;

            expressio.Completa_Stack(varMap, fuMap, opMap);

            return expressio;
        }

        #endregion
        //--------------------------------------------------------------------------------FI--SERIALITZACIO I DESSERIALITZACIO

        //--------------------------------------------------------------------------------INICI--DEPENDENCIES
        /// <summary>
        /// Retorna quines variables afecten el resultat final de l'expressió
        /// </summary>
        public IDependencies GetDependencies(IVariableMap varMap)
        {
            // Collects the variables that affect the result by letting each node's evaluator add
            // to a shared Dependencies set. Each node gets the evaluators of its children, with
            // null where a child index is negative. An exception from one node's evaluator is
            // ignored, so the rest of the stack is still scanned.
            Dependencies dep = new Dependencies();
            List<IMathExprItemEvaluator> paraPasar = new List<IMathExprItemEvaluator>();
            SItemInfo itemIter;
            int itemFillIndex;

            for (int i = 0; i < m_itemStack.Count; i++)
            {
                itemIter = m_itemStack[i];
                paraPasar.Clear();
                for (int arg = 0; arg < itemIter.nbArgs; arg++)
                {
                    itemFillIndex = itemIter.pFillsNode[arg];
                    if (itemFillIndex >= 0)
                        paraPasar.Add(m_itemStack[itemFillIndex].pEval);
                    else
                        paraPasar.Add(null);
                }
                try
                {
                    if (itemIter.pEval != null)
                        itemIter.pEval.Dependencies(dep, varMap, itemIter.nbArgs, itemIter.pArg, paraPasar);
                }
                catch (Exception)
                {
                }
            }

            return dep;
        }
        //--------------------------------------------------------------------------------FI--DEPENDENCIES

        // Mètode per enviar a depurar
        public IValorCampExpr ValorNode(int numNode)
        {
            // Debug accessors clamp an out-of-range index to the last node, the root, instead of
            // failing.
            if (numNode < 0 || numNode >= m_itemStack.Count)
                numNode = m_itemStack.Count - 1;

            SItemInfo itemIter = m_itemStack[numNode];

            // A child's value is read from its parent's argument slot, which is where evaluate
            // stores it. Only the root, which has no parent, is read from its own val.
            if (itemIter.pParent == null)
                return itemIter.val;

            return itemIter.pParent.pArg[itemIter.nParentArg];
        }

        public int NumArgNode(int numNode)
        {
            if (numNode < 0 || numNode >= m_itemStack.Count)
                numNode = m_itemStack.Count - 1;

            SItemInfo itemIter = m_itemStack[numNode];

            return itemIter.nbArgs;
        }


        public int PosStrNode(int numNode)
        {
            if (numNode < 0 || numNode >= m_itemStack.Count)
                numNode = m_itemStack.Count - 1;

            SItemInfo itemIter = m_itemStack[numNode];

            return itemIter.exprStrPos;
        }

        public IMathExprItemEvaluator ExprItemNode(int numNode)
        {
            if (numNode < 0 || numNode >= m_itemStack.Count)
                numNode = m_itemStack.Count - 1;

            SItemInfo itemIter = m_itemStack[numNode];

            return itemIter.pEval;
        }


        public IValorCampExpr ValorFill(int numNode, int numFill)
        {
            if (numNode < 0 || numNode >= m_itemStack.Count)
                numNode = m_itemStack.Count - 1;

            SItemInfo itemIter = m_itemStack[numNode];

            // An invalid child number gives null here; NodeFill returns -1 in the same case.
            if (numFill < 0 || numFill >= itemIter.nbArgs)
                return null;

            return itemIter.pArg[numFill];
        }

        public int NodeFill(int numNode, int numFill)
        {
            if (numNode < 0 || numNode >= m_itemStack.Count)
                numNode = m_itemStack.Count - 1;

            SItemInfo itemIter = m_itemStack[numNode];

            if (numFill < 0 || numFill >= itemIter.nbArgs)
                return -1;

            return itemIter.pFillsNode[numFill];
        }

        // Per comprovar que l'expressió està correctament compilada.
        public bool EstaCompilat()
        {
            // Any stack with more than one node counts as compiled. A single node is uncompiled
            // only when it carries NotCompiled, which is exactly the placeholder that
            // pushDummyValue creates.
            if (m_itemStack.Count > 1)
                return true;

            if (m_itemStack[0].val == null)
                return true;

            if (m_itemStack[0].val.Exception == IValorCampExpr.EEvalException.NotCompiled)
                return false;

            return true;
        }

        public static string EEvalException2Str(IValorCampExpr.EEvalException evx)
        {
            // Maps each error code to its localized resource text; a code not listed here yields
            // an empty string.
            switch (evx)
            {
                case IValorCampExpr.EEvalException.NotCompiled:
                    return Properties.Resources.Textos.NoCompilada;
                case IValorCampExpr.EEvalException.EvalOk:
                    return Properties.Resources.Textos.EvalCorrecta;
                case IValorCampExpr.EEvalException.MathError:
                    return Properties.Resources.Textos.ErrorMatematico;
                case IValorCampExpr.EEvalException.DivByZero:
                    return Properties.Resources.Textos.DivPorCero;
                case IValorCampExpr.EEvalException.FuncNoEval:
                    return Properties.Resources.Textos.FuncionNoEval;
                case IValorCampExpr.EEvalException.VarNotExist:
                    return Properties.Resources.Textos.VarInexistente;
                case IValorCampExpr.EEvalException.BadStrNumber:
                    return Properties.Resources.Textos.ErrStrNumerico;
                case IValorCampExpr.EEvalException.BadStrDate:
                    return Properties.Resources.Textos.ErrStrFecha;
                case IValorCampExpr.EEvalException.BadStrTimespan:
                    return Properties.Resources.Textos.ErrStrTimespan;
                case IValorCampExpr.EEvalException.OpNotValid:
                    return Properties.Resources.Textos.OpNoValida;
                case IValorCampExpr.EEvalException.ExtFunctErrorDef:
                    return Properties.Resources.Textos.ErrFuncExterna;
                case IValorCampExpr.EEvalException.ExtFunctErr1:
                    return Properties.Resources.Textos.ErrFuncExterna1;
                case IValorCampExpr.EEvalException.ExtFunctErr2:
                    return Properties.Resources.Textos.ErrFuncExterna2;
                case IValorCampExpr.EEvalException.ExtFunctErr3:
                    return Properties.Resources.Textos.ErrFuncExterna3;
                case IValorCampExpr.EEvalException.ExtFunctErr4:
                    return Properties.Resources.Textos.ErrFuncExterna4;
                case IValorCampExpr.EEvalException.ExtFunctErr5:
                    return Properties.Resources.Textos.ErrFuncExterna5;
            }
            return "";
        }

        #region interno_protegido
        protected static void clearItemStack(ItemInfoStack stack)
        {
            stack.Clear();
        }

        protected void pushDummyValue()
        {
            // Marked as evaluated, so evaluate returns this NotCompiled zero directly while it
            // remains the only node.
            SItemInfo item = new SItemInfo();

            item.isEvaluated = true;
            item.val = new ValorCampExpr();
            item.val.VisuTipus = EVisuTipus.FORMAT_NUMERIC;
            item.val.Valor = decimal.Zero;
            item.val.Exception = IValorCampExpr.EEvalException.NotCompiled;

            m_itemStack.Add(item);
        }

        /// <summary>
        /// Recorre l'arbre de nodes a partir del node 'nodeIni' trobant el que te un valor numèric més gran.
        /// </summary>
        protected void recorreArbreQuadre(IVariableMap varMap, int nodeIni, bool sumIni, ref int nodeFi, IValorCampExpr valMax, ref bool sum)
        {
            // Searches the subtree under nodeIni for the assignable node whose current value has
            // the largest absolute value. It records that node in nodeFi and the value in valMax,
            // which is updated in place because it is a reference. sum holds the sign that applies
            // to the chosen node, and it is inverted each time the path passes a child slot of
            // type SUMA. Example: leaves holding 3 and -7 give 7 >= 3, so the second leaf is
            // chosen.
            if (nodeIni < 0)
                return;

            SItemInfo nodeInfo = m_itemStack[nodeIni];

            if (nodeInfo.pEval == null)     // NO HAURIA DE PASSAR
                return;

            if (nodeInfo.pEval.isAssignable())
            {
                // Es un node finalment que conté un valor per comparar
                decimal currValorAbs = Math.Abs(nodeInfo.pEval.evaluate(varMap, 0, null).Valor);
                // With >=, a later leaf of equal magnitude replaces an earlier one.
                if (currValorAbs >= valMax.Valor)
                {      // això farà q el valor augmenti un cop passat el node de zero. Els zeros ficar-los sempre a l'esquerra
                    nodeFi = nodeIni;
                    valMax.Valor = currValorAbs;
                    sum = sumIni;
                }
            }
            else
            {
                // A node whose first slot is of type ESQUERRA is not descended into, so nothing
                // beneath it can be chosen.
                if (nodeInfo.pEval.TipQuadre(0) != IMathExprItemEvaluator.ETipusQuadre.ESQUERRA)
                {
                    for (int numF = 0; numF < nodeInfo.nbArgs; numF++)
                    {
                        if (nodeInfo.pEval.TipQuadre(numF) == IMathExprItemEvaluator.ETipusQuadre.SUMA)
                            recorreArbreQuadre(varMap, nodeInfo.pFillsNode[numF], !sumIni, ref nodeFi, valMax, ref sum);
                        else
                            recorreArbreQuadre(varMap, nodeInfo.pFillsNode[numF], sumIni, ref nodeFi, valMax, ref sum);
                    }
                }
            }
        }

        /// <summary>
        /// Sets the evaluation flag on a node and on every descendant. A negative index, meaning a
        /// missing child or an empty branch, ends the recursion.
        /// </summary>
        protected void RecorreArbreAvalua(int node, bool avaluar)
        {
            if (node < 0)
                return;

            SItemInfo nodeInfo = m_itemStack[node];
            nodeInfo.aEvaluar = avaluar;

            for (int i = 0; i < nodeInfo.nbArgs; i++)
            {
                RecorreArbreAvalua(nodeInfo.pFillsNode[i], avaluar);
            }
        }

        public string StringValors(IVariableMap varMap, IFunctionMap fuMap, IOperatorMap opMap, List<string> prefixes)
        {
            SItemInfo item;
            string retval = String.Empty;
            Token token;
            CTokenizer tokenizer = new CTokenizer();

            // Only a compiled expression can be rendered with values; otherwise a NoCompiled
            // ParsingException is raised.
            if (!EstaCompilat())
            {
                throw new ParsingException(new ParsingException.ParsingExcepData() { id = EParsingExceptionID.e_MTParsingExcep_NoCompiled });
            }
            tokenizer.Expressio = m_expression;
            // The text is tokenized again, and variable and function tokens are matched to stack
            // nodes through the source position each token starts at.
            tokenizer.Tokenize(fuMap, opMap, varMap, prefixes);
            for (int tokIndex = 0; tokIndex < tokenizer.TokenCount(); tokIndex++)
            {
                token = tokenizer.GetToken(tokIndex);
                if (token.tipus == Token.EtipusToken.tt_FUNCIO_EXTERNA || token.tipus == Token.EtipusToken.tt_FUNCIO_VARIABLE
                    || token.tipus == Token.EtipusToken.tt_VARIABLE)
                {
                    // Each matched token is written as its current value in brackets followed by
                    // the evaluator's symbol: " []" when no value exists yet, numbers as they are,
                    // and text in quotes. Tokens with no matching node, and all other tokens, are
                    // copied with a leading space.
                    item = BuscaNodePos(token.pos);
                    if (item != null)
                    {
                        if(item.val == null)
                        {
                            retval += " []";
                        }
                        else if (item.val.VCTipus == EVCTipus.NUMERIC)
                        {
                            retval = retval + " [" + item.val.Valor.ToString() + "]";
                        }
                        else
                        {
                            retval = retval + " [\'" + item.val.ValStr + "\']";
                        }
                        retval += item.pEval.getSymbol();
                    }
                    else
                        retval = retval + " " + token.token;
                }
                else
                {
                    retval = retval + " " + token.token;
                }
            }
            return retval;
        }

        /// <summary>
        /// Linear scan that returns the first node compiled from source position pos, or null if no
        /// node came from there.
        /// </summary>
        protected SItemInfo BuscaNodePos(int pos)
        {
            for (int i = 0; i < m_itemStack.Count; i++)
            {
                SItemInfo item = m_itemStack[i];
                if (item.exprStrPos == pos)
                {
                    return item;
                }
            }
            return null;
        }
        /// <summary>
        /// Runs after each node is evaluated and acts only when the node's evaluator declares an
        /// assignment. In the Direct case, the node's value is stored into the evaluator of its
        /// first child, which is the assignment target; when there is no first child, nothing
        /// happens.
        /// </summary>
        protected void ferAssignacio(IVariableMap varMap, SItemInfo itemIter)
        {
            SItemInfo pInfo;
            IMathExprItemEvaluator.ETipusAssignacio tipus = itemIter.pEval.tipAssignacio();
            switch (tipus)
            {
                case IMathExprItemEvaluator.ETipusAssignacio.Direct:
                    if (itemIter.pFillsNode[0] < 0)
                        break;
                    pInfo = m_itemStack[itemIter.pFillsNode[0]];
                    if (pInfo.pEval != null)
                    {
                        pInfo.pEval.assign(itemIter.val);
                    }
                    break;
                case IMathExprItemEvaluator.ETipusAssignacio.Cuadre:
                    // In the Cuadre case, the rounding remainder held in this node's value is
                    // folded into the largest-magnitude assignable node under the second child.
                    // The defaults are a 0.05 ratio, from a decimal with digit 5 and scale 2, and
                    // a limit of 10. nodeFi starts at Count, which means no node has been found
                    // yet.
                    bool sum = true;
                    IValorCampExpr currMax = new ValorCampExpr(decimal.Zero);
                    int nodeFi = m_itemStack.Count;
                    decimal porCuadre = new decimal(5, 0, 0, false, 2);
                    decimal valCuadre = new decimal(10);

                    recorreArbreQuadre(varMap, itemIter.pFillsNode[1], true, ref nodeFi, currMax, ref sum);
                    if (nodeFi < m_itemStack.Count)
                    {
                        pInfo = m_itemStack[nodeFi];
                        if (pInfo.pEval != null)
                        {
                            IValorCampExpr res;
                            IResFunctionMap resMap = varMap.ResMap;
                            // The ratio and the limit are looked up first under "EstablecerCuadre"
                            // and then under "SetRoundingParameters"; whichever is found first
                            // wins, and the defaults stay when neither is present.
                            res = resMap.get_ResFunc(resMap.getIndexString("EstablecerCuadre", "PorcentajeCuadre"));
                            if (res == null)
                            {
                                res = resMap.get_ResFunc(resMap.getIndexString("SetRoundingParameters", "PorcentajeCuadre"));
                            }
                            if (res != null)
                            {
                                porCuadre = res.Valor / 100;  // Es divideix aquí per fer-ho més endavant una única vegada.
                            }
                            res = resMap.get_ResFunc(resMap.getIndexString("EstablecerCuadre", "ValorCuadre"));
                            if (res == null)
                            {
                                res = resMap.get_ResFunc(resMap.getIndexString("SetRoundingParameters", "ValorCuadre"));
                            }
                            if (res != null)
                            {
                                valCuadre = res.Valor;
                            }
                            if (pInfo.pEval != null)
                            {
                                bool assignarValor = false;
                                // Comprova si es compleix qualque condició del % de cuadre o de quantitat.
                                if (porCuadre > 0 &&
                                    itemIter.pArg[0].Valor != decimal.Zero &&
                                    (Math.Abs(itemIter.val.Valor / itemIter.pArg[0].Valor) <= porCuadre))
                                {
                                    assignarValor = true;
                                }

                                if (valCuadre > 0 &&
                                    (Math.Abs(itemIter.val.Valor) <= valCuadre))
                                {
                                    assignarValor = true;
                                }

                                if (porCuadre < 0 && valCuadre < 0)
                                {
                                    assignarValor = true;
                                }

                                if (assignarValor)
                                {
                                    // The chosen node gets its current value plus or minus the
                                    // remainder, according to the sign from the tree walk.
                                    // Example: 400 with sum true becomes 403. currMax is reused to
                                    // carry the new value.
                                    if (sum)
                                        currMax.Valor = pInfo.pEval.evaluate(varMap, 0, null).Valor + itemIter.val.Valor;
                                    else
                                        currMax.Valor = pInfo.pEval.evaluate(varMap, 0, null).Valor - itemIter.val.Valor;
                                    pInfo.pEval.assign(currMax);
                                }
                            }
                        }
                    }
                    break;
            }
        }

        /// <summary>
        /// First resolves each node's evaluator from its itemType and itemID through the matching
        /// map; node types other than these three keep whatever evaluator they already had. Parent
        /// links are made in a second pass because pParentEval copies the parent's evaluator, which
        /// the first pass must already have set.
        /// </summary>
        protected void Completa_Stack(IVariableMap varMap, IFunctionMap fuMap, IOperatorMap opMap)
        {

            for (int i = 0; i < m_itemStack.Count; i++)
            {
                SItemInfo itemIter = m_itemStack[i];

                // Omple el IMathExprItemEvaluator
                if (itemIter.itemType == IMathExprItemEvaluator.EItemType.FUNCTION)
                {
                    itemIter.pEval = fuMap.getFuncID(itemIter.itemID);
                }
                else if (itemIter.itemType == IMathExprItemEvaluator.EItemType.OPERATOR)
                {
                    itemIter.pEval = opMap.getOpID(itemIter.itemID);
                }
                else if (itemIter.itemType == IMathExprItemEvaluator.EItemType.VARIABLE)
                {
                    itemIter.pEval = varMap.GetVar(itemIter.itemID);
                }
            }

            // Fa la associació de parent
            for (int i = 0; i < m_itemStack.Count; i++)
            {
                SItemInfo itemIter = m_itemStack[i];

                if (itemIter.nParentNode > 0)
                {
                    itemIter.pParent = m_itemStack[itemIter.nParentNode];
                    itemIter.pParentEval = itemIter.pParent.pEval;
                }
            }
        }
        // refrescar para que apunte al propio varmap
        protected void AssociarVariableMap(IVariableMap varMap)
        {
            // Rebinding is skipped when the same map object is passed again, so repeated
            // evaluations against one map do no lookups.
            if (varMap == varMapAssociat)
                return;

            for (int i = 0; i < m_itemStack.Count; i++)
            {
                SItemInfo sitem = m_itemStack[i];

                if (sitem.itemType == IMathExprItemEvaluator.EItemType.VARIABLE)
                    sitem.pEval = varMap.GetVar(sitem.itemID);

                // A cached parent evaluator that is a variable is also swapped for the variable
                // with the same ID in the new map.
                if (sitem.pParentEval != null && sitem.pParentEval.getType() == IMathExprItemEvaluator.EItemType.VARIABLE)
                    sitem.pParentEval = varMap.GetVar(sitem.pParentEval.getID());
            }

            varMapAssociat = varMap;
        }
        #endregion
    }
}
