/*
 * Compiles expression text into the execution stack that the base class evaluates. Compila
 * tokenises with CTokenizer and builds a Node tree by precedence climbing; ParseExpr, ParseUnari,
 * ParsePrimari and ParseFuncio all move the shared tokIndex forward. It then runs each evaluator's
 * semantic check, can fold constant subtrees, and flattens the tree with Emet so each child comes
 * before its parent. Syntax errors are thrown as ParsingException with the token's position and
 * text. The maps and tokenizer are held only during a compilation, and the binary form keeps just
 * the text, so a loaded expression must be compiled again.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization;
using Galvelor.AlviLia;

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Compilador d'expressions: converteix el text en la pila d'execució que avalua CEvalExpr.
    /// </summary>
    /// @ingroup Expresions
    [Serializable]
    public class CParseExpr : CEvalExpr
    {
        /// <summary>
        /// Node de l'arbre sintàctic. Sense avaluador és una constant.
        /// </summary>
        private class Node
        {
            /// <summary>
            /// Evaluator of an operator, function or variable; null marks a constant node whose
            /// value is in constant.
            /// </summary>
            public IMathExprItemEvaluator eval;
            public IValorCampExpr constant;
            /// <summary>
            /// Operands in order: two for a binary operator, one for a unary operator, the
            /// arguments for a function, and none for constants and variables.
            /// </summary>
            public List<Node> fills = new List<Node>();
            /// <summary>
            /// Character position of the token, copied to exprStrPos and to error reports.
            /// </summary>
            public int pos;
        }

        /// <summary>
        /// Parser state used only while Compila runs. tokIndex is the index of the current token,
        /// and each parse method moves it forward past what it consumes.
        /// </summary>
        [NonSerialized] private CTokenizer tokenizer;
        [NonSerialized] private int tokIndex;
        [NonSerialized] private IVariableMap varMap;
        [NonSerialized] private IFunctionMap fuMap;
        [NonSerialized] private IOperatorMap opMap;

        public CParseExpr() : base()
        {
        }

        public CParseExpr(SerializationInfo info, StreamingContext context) : base(info, context)
        {
        }

        /// <summary>
        /// Only the text is restored; the stack stays as the base constructor built it until a
        /// Compila call.
        /// </summary>
        public CParseExpr(BinaryReader info) : base()
        {
            m_expression = info.ReadString();
        }

        /// <summary>
        /// Serialització binària: el text de l'expressió, que es torna a compilar en carregar.
        /// </summary>
        public void GetObjectData(BinaryWriter info)
        {
            // Null text is written as empty, because BinaryWriter.Write(string) rejects null.
            info.Write(m_expression ?? string.Empty);
        }

        /// <summary>
        /// Text de l'expressió. Canviar-lo deixa l'expressió per compilar.
        /// </summary>
        public string Expressio
        {
            get { return m_expression; }
            set
            {
                // Any assignment, even of the same text, discards the compiled stack and the
                // associated variable map. A null text is stored as empty.
                m_expression = value ?? string.Empty;
                clearItemStack(m_itemStack);
                pushDummyValue();
                varMapAssociat = null;
            }
        }

        public void CompilaExpressio(IVariableMap v, IFunctionMap fu, IOperatorMap op, List<string> pref, string expr)
        {
            // Plain compilation: constant subtrees remain in the stack and are evaluated with the
            // rest.
            Compila(v, fu, op, pref, expr, false);
        }

        /// <summary>
        /// Compila l'expressió ja assignada a Expressio, avaluant en compilar les parts constants.
        /// </summary>
        public void CompilaExpressioAdv(IVariableMap v, IFunctionMap fu, IOperatorMap op, List<string> pref)
        {
            Compila(v, fu, op, pref, m_expression, true);
        }

        public void CompilaExpressioAdv(IVariableMap v, IFunctionMap fu, IOperatorMap op, List<string> pref, string expr)
        {
            Compila(v, fu, op, pref, expr, true);
        }

        /// <summary>
        /// Compila, avalua sobre v i retorna la pila d'execució amb els valors de cada node.
        /// </summary>
        public ItemInfoStack CompilaObtePilaExecucioExpressio(IVariableMap v, IFunctionMap fu, IOperatorMap op, List<string> pref, string expr, bool evaluarFuncConst)
        {
            Compila(v, fu, op, pref, expr, evaluarFuncConst);
            evaluate(v);
            return m_itemStack;
        }

        protected void Compila(IVariableMap v, IFunctionMap fu, IOperatorMap op, List<string> pref, string expr, bool evaluarFuncConst)
        {
            // Setting Expressio first resets the stack; the entry this leaves in slot 0 is carried
            // into the new stack below.
            Expressio = expr;
            varMap = v;
            fuMap = fu;
            opMap = op;
            tokenizer = new CTokenizer();
            tokenizer.Expressio = m_expression;
            tokenizer.Tokenize(fu, op, v, pref);
            tokIndex = 0;

            // A well-formed input ends with tt_FINAL after the top-level expression. A leftover
            // token selects the error: ')' is an unmatched close, a separator outside a call is
            // useless, a stray operator is bad syntax, and anything else is two operands with no
            // operator between them.
            Node arrel = ParseExpr(0);
            Token t = Actual();
            if (t.tipus != Token.EtipusToken.tt_FINAL)
            {
                switch (t.tipus)
                {
                    case Token.EtipusToken.tt_PARENTESIS_T:
                        Error(EParsingExceptionID.e_MTParsingExcep_MissingOpenBracket, t);
                        break;
                    case Token.EtipusToken.tt_SEPARADOR:
                        Error(EParsingExceptionID.e_MTParsingExcep_UselessArgSeparator, t);
                        break;
                    case Token.EtipusToken.tt_OPERADOR:
                        Error(EParsingExceptionID.e_MTParsingExcep_InvalidOpSyntax, t);
                        break;
                    default:
                        Error(EParsingExceptionID.e_MTParsingExcep_MissingOp, t);
                        break;
                }
            }

            // Semantic checks cover the whole tree before folding, so errors inside constant parts
            // are still reported.
            Semantica(arrel);
            if (evaluarFuncConst)
                AvaluaConstants(arrel);

            ItemInfoStack stack = new ItemInfoStack();
            // The new stack starts with the first entry of the reset stack; compiled items follow
            // from index 1.
            stack.Add(m_itemStack[0]);
            // An expression that is constant, or is folded down to a constant, becomes one
            // pre-evaluated item at index 1.
            if (arrel.eval == null)
            {
                SItemInfo item = new SItemInfo();
                item.isEvaluated = true;
                item.val = arrel.constant;
                item.exprStrPos = arrel.pos;
                stack.Add(item);
            }
            else
                Emet(arrel, stack);
            // The stack and variable map are replaced only after every step has succeeded. A
            // thrown ParsingException leaves the reset state from the Expressio setter.
            m_itemStack = stack;
            varMapAssociat = v;
            tokenizer = null;
        }

        #region Anàlisi
        private Token Actual()
        {
            return tokenizer.GetToken(tokIndex);
        }

        private static void Error(EParsingExceptionID id, Token t)
        {
            ParsingException.ParsingExcepData data = new ParsingException.ParsingExcepData();
            data.id = id;
            data.pos = t.pos;
            data.itemName = t.token;
            throw new ParsingException(data);
        }

        /// <summary>
        /// Assignment and exponent operators group to the right; all others group to the left.
        /// </summary>
        private static bool DretaAEsquerra(IMathExprItemEvaluator.EMathOpPrecedence p)
        {
            return p == IMathExprItemEvaluator.EMathOpPrecedence.e_MathOpPrec_ASSIGN
                || p == IMathExprItemEvaluator.EMathOpPrecedence.e_MathOpPrec_EXP;
        }

        /// <summary>
        /// Expressió amb operadors binaris de precedència igual o superior a minPrec.
        /// </summary>
        private Node ParseExpr(int minPrec)
        {
            Node esq = ParseUnari();
            // Precedence climbing: after the left operand, each operator whose precedence is at
            // least minPrec is consumed, and its right side is parsed with a higher minimum. For a
            // - b - c the right call uses prec + 1, stops at the second '-', and the loop builds
            // (a - b) - c. A right-grouping operator keeps prec, so a ^ b ^ c becomes a ^ (b ^ c).
            while (true)
            {
                Token t = Actual();
                if (t.tipus != Token.EtipusToken.tt_OPERADOR)
                    return esq;
                // Operators here are looked up in binary form (false). A token with no binary form
                // is an error, which throws, so op is non-null below.
                IMathOperator op = opMap.getOp(t.token, false);
                if (op == null)
                    Error(EParsingExceptionID.e_MTParsingExcep_InvalidOpSyntax, t);
                IMathExprItemEvaluator.EMathOpPrecedence prec = op.getPrecedence();
                // A weaker operator is left for an outer call with a lower minimum.
                if ((int)prec < minPrec)
                    return esq;
                tokIndex++;
                Node dre = ParseExpr(DretaAEsquerra(prec) ? (int)prec : (int)prec + 1);
                Node n = new Node();
                n.eval = op;
                n.pos = t.pos;
                n.fills.Add(esq);
                n.fills.Add(dre);
                esq = n;
            }
        }

        private Node ParseUnari()
        {
            Token t = Actual();
            if (t.tipus != Token.EtipusToken.tt_OPERADOR)
                return ParsePrimari();
            // An operator in the place of an operand is looked up in its unary form.
            IMathOperator op = opMap.getOp(t.token, true);
            if (op == null)
                Error(EParsingExceptionID.e_MTParsingExcep_UnexpectedOp, t);
            tokIndex++;
            Node n = new Node();
            n.eval = op;
            n.pos = t.pos;
            // The operand is parsed with the unary operator's own precedence as minimum. Only
            // binary operators at least that strong bind inside it; weaker ones apply to the unary
            // result.
            n.fills.Add(ParseExpr((int)op.getPrecedence()));
            return n;
        }

        private Node ParsePrimari()
        {
            Token t = Actual();
            Node n = new Node();
            n.pos = t.pos;
            switch (t.tipus)
            {
                case Token.EtipusToken.tt_CONSTANT:
                    // Numeric literal: a new value parses the token text through ini_Valor.
                    n.constant = new ValorCampExpr();
                    n.constant.ini_Valor(t.token);
                    tokIndex++;
                    return n;
                case Token.EtipusToken.tt_CONSTANT_STRING:
                    n.constant = new ValorCampExpr(t.token);
                    tokIndex++;
                    return n;
                case Token.EtipusToken.tt_VARIABLE:
                    // Variables resolve at parse time to the evaluator from the variable map; an
                    // unknown name is an error.
                    n.eval = varMap.GetVar(t.token);
                    if (n.eval == null)
                        Error(EParsingExceptionID.e_MTParsingExcep_UndefinedVar, t);
                    tokIndex++;
                    return n;
                case Token.EtipusToken.tt_FUNCIO_EXTERNA:
                    return ParseFuncio(t);
                case Token.EtipusToken.tt_PARENTESIS_O:
                    tokIndex++;
                    // Parentheses produce no node of their own: the inner expression is parsed
                    // from minimum precedence 0 and returned directly.
                    n = ParseExpr(0);
                    if (Actual().tipus != Token.EtipusToken.tt_PARENTESIS_T)
                        Error(EParsingExceptionID.e_MTParsingExcep_MissingCloseBracket, Actual());
                    tokIndex++;
                    return n;
                case Token.EtipusToken.tt_NODEF:
                    Error(EParsingExceptionID.e_MTParsingExcep_UndefinedVar, t);
                    break;
                case Token.EtipusToken.tt_SEPARADOR:
                    Error(EParsingExceptionID.e_MTParsingExcep_InvalidArgSeparator, t);
                    break;
                case Token.EtipusToken.tt_PARENTESIS_T:
                    Error(EParsingExceptionID.e_MTParsingExcep_MissingOpenBracket, t);
                    break;
            }
            // Any token not handled above, such as end of input where an operand was expected, is
            // a syntax error.
            Error(EParsingExceptionID.e_MTParsingExcep_InvalidSyntax, t);
            return null;
        }

        private Node ParseFuncio(Token t)
        {
            Node n = new Node();
            n.pos = t.pos;
            tokIndex++;
            // After the name an open parenthesis is required. An immediate close gives a call with
            // zero arguments.
            if (Actual().tipus != Token.EtipusToken.tt_PARENTESIS_O)
                Error(EParsingExceptionID.e_MTParsingExcep_MissingOpenBracket, Actual());
            tokIndex++;
            if (Actual().tipus == Token.EtipusToken.tt_PARENTESIS_T)
                tokIndex++;
            else
            {
                // Each argument is a full expression. After it, ')' ends the call, a separator
                // continues, end of input means the call was never closed, and any other token
                // means a missing operator.
                while (true)
                {
                    n.fills.Add(ParseExpr(0));
                    Token s = Actual();
                    tokIndex++;
                    if (s.tipus == Token.EtipusToken.tt_PARENTESIS_T)
                        break;
                    if (s.tipus == Token.EtipusToken.tt_FINAL)
                        Error(EParsingExceptionID.e_MTParsingExcep_MissingCloseBracket, s);
                    if (s.tipus != Token.EtipusToken.tt_SEPARADOR)
                        Error(EParsingExceptionID.e_MTParsingExcep_MissingOp, s);
                }
            }
            // Functions are resolved by name and argument count, so f(a, b) asks for the
            // two-argument overload. If the name exists only with other counts, the error says the
            // overload was not found.
            n.eval = fuMap.getFunc(t.token, n.fills.Count);
            if (n.eval == null)
                Error(fuMap.ExistFunc(t.token) ? EParsingExceptionID.e_MTParsingExcep_OverloadedFuncNotFound
                                               : EParsingExceptionID.e_MTParsingExcep_UndefinedFunc, t);
            return n;
        }
        #endregion

        #region Semàntica, constants i pila
        private void Arguments(Node n, out IValorCampExpr[] pArg, out ArrayList iArg)
        {
            // Constant operands pass their value and computed operands pass a zero placeholder.
            // iArg holds each operand's evaluator in the same order, null for constants.
            pArg = new IValorCampExpr[n.fills.Count];
            iArg = new ArrayList();
            for (int i = 0; i < n.fills.Count; i++)
            {
                Node f = n.fills[i];
                pArg[i] = f.eval == null ? f.constant : new ValorCampExpr(decimal.Zero);
                iArg.Add(f.eval);
            }
        }

        private void Semantica(Node n)
        {
            // Post-order: children are checked before their parent. Constants and variables
            // without arguments need no check.
            if (n.eval == null)
                return;
            foreach (Node f in n.fills)
                Semantica(f);
            if (n.fills.Count == 0 && n.eval is IVariableEvaluator)
                return;
            IValorCampExpr[] pArg;
            ArrayList iArg;
            Arguments(n, out pArg, out iArg);
            ArrayList excepcions = new ArrayList();
            // A failed check throws only its first recorded exception. A failed check that records
            // nothing is ignored, and compilation goes on.
            if (!n.eval.SemanticCheck(n.pos, excepcions, varMap, n.fills.Count, pArg, iArg) && excepcions.Count > 0)
                throw new ParsingException((ParsingException.ParsingExcepData)excepcions[0]);
        }

        /// <summary>
        /// Substitueix per la seva constant els nodes constants amb tots els arguments constants.
        /// </summary>
        private void AvaluaConstants(Node n)
        {
            if (n.eval == null)
                return;
            // Folding works bottom-up. A node is replaced only when, after its children were
            // folded, all of them are constants and its evaluator reports isConstant. In 2 * 3 + x
            // the product becomes 6 and the sum stays, because x is a variable.
            bool totsConstants = true;
            foreach (Node f in n.fills)
            {
                AvaluaConstants(f);
                if (f.eval != null)
                    totsConstants = false;
            }
            if (!totsConstants || !n.eval.isConstant())
                return;
            IValorCampExpr[] pArg;
            ArrayList iArg;
            Arguments(n, out pArg, out iArg);
            // A failure while folding does not stop compilation: the node becomes zero marked
            // MathError, and that error travels with the constant.
            try
            {
                n.constant = n.eval.evaluate(varMap, n.fills.Count, pArg);
            }
            catch (Exception)
            {
                n.constant = new ValorCampExpr(decimal.Zero, IValorCampExpr.EEvalException.MathError);
            }
            // Clearing eval and children turns the node into a constant leaf, which parents and
            // Emet then use as an inline argument.
            n.eval = null;
            n.fills.Clear();
        }

        /// <summary>
        /// Afegeix el node (amb els fills abans) a la pila i en retorna la posició.
        /// </summary>
        private int Emet(Node n, ItemInfoStack stack)
        {
            // Emits in post-order. For x + 1 on a stack holding only slot 0, x goes to index 1 and
            // + to index 2. The + item gets pFillsNode {1, -1}, the constant 1 as its second
            // argument, and a zero placeholder as its first.
            SItemInfo item = new SItemInfo();
            int nb = n.fills.Count;
            item.pEval = n.eval;
            item.itemType = n.eval.getType();
            item.itemID = n.eval.getID();
            item.exprStrPos = n.pos;
            item.nbArgs = nb;
            item.pArg = new IValorCampExpr[nb];
            item.pFillsNode = new int[nb];
            for (int i = 0; i < nb; i++)
            {
                Node f = n.fills[i];
                if (f.eval == null)
                {
                    item.pArg[i] = f.constant;
                    item.pFillsNode[i] = -1;
                }
                else
                {
                    item.pFillsNode[i] = Emet(f, stack);
                    item.pArg[i] = new ValorCampExpr(decimal.Zero);
                }
            }
            stack.Add(item);
            int pos = stack.Count - 1;
            // Back-links need the parent's index, which is known only after it is added. SItemInfo
            // is a class, so the item read from the stack is the stored object and the links land
            // in the stack.
            for (int i = 0; i < nb; i++)
            {
                if (item.pFillsNode[i] < 0)
                    continue;
                SItemInfo fill = stack[item.pFillsNode[i]];
                fill.nParentNode = pos;
                fill.nParentArg = i;
                fill.pParent = item;
                fill.pParentEval = item.pEval;
            }
            return pos;
        }
        #endregion
    }
}
