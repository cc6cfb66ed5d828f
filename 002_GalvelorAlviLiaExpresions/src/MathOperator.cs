using System;
using System.Collections;
using System.Collections.Generic;

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Los operadores haran los papeles de los operadores de nuestro idioma,
    /// tendremos el operador addición, el operador -, etc.
    /// </summary>
    public abstract class MathOperator : IMathOperator
    {
        protected const decimal cero = 0m;

        protected Ayuda ayudaM;


        public MathOperator()
        {
            this.ayudaM = new Ayuda();
            EstablecerAyuda();
        }


        public virtual void EstablecerAyuda()
        {
        }

        /// <summary>
        ///  Indica si el operador ha de depender de variables,
        ///  de gente externa * si puede depender sólo de constantes * o si es fijo.
        /// </summary>
        /// <returns>True si el operador es una constante</returns>
        public virtual bool isConstant()
        {
            return true;
        }

        /// <summary>
        /// Indica que el operador es cacheable * no retorna caracteres de control
        /// (i.e.: '\t', '\n',etc)
        /// </summary>
        /// <returns>True si el operador es cacheable * no retorna caracteres de control
        /// (i.e.: '\t', '\n',etc)</returns>
        public virtual bool isCacheable()
        {
            return false;
        }

        /// <summary>
        /// Indica si el operador es uno o dos argumentos.
        /// </summary>
        /// <returns>True si el operador tiene un sólo argumentos</returns>
        public virtual bool oneArgumentOp()
        {
            return false;
        }

        /// <summary>
        /// Indica la precedencia de un operador.
        /// </summary>
        /// <returns>la precedencia de un operador</returns>
        public virtual IMathExprItemEvaluator.EMathOpPrecedence getPrecedence()
        {
            return IMathExprItemEvaluator.EMathOpPrecedence.e_INVALID;
        }

        /// <summary>
        /// Realiza la asignación del valor indicado. Esta función sólo será implementada
        /// por el operador de asignación.
        /// </summary>
        public virtual void assign(IValorCampExpr pVal)
        {
        }


        public virtual String getID()
        {
            if (this.oneArgumentOp())
            {
                return getSymbol() + "1";
            }
            else
            {
                return getSymbol();
            }
        }


        [CLSCompliant(false)]
        public virtual IMathExprItemEvaluator.EItemType getType()
        {
            return IMathExprItemEvaluator.EItemType.e_OP;
        }

        public virtual bool isAssignable()
        {
            return false;
        }

        public virtual IMathExprItemEvaluator.ETipusAssignacio tipAssignacio()
        {
            return IMathExprItemEvaluator.ETipusAssignacio.enmAcMent;
        }

        public virtual bool isLogic()
        {   
            return false;
        }

        public virtual void MarcaEvaluaRama(int nodeActual, int nodePare, int[] pFillsNode, IValorCampExpr[] pArg, ref int nodoEval, ref int nodoNoEval)
        {
            nodoEval = nodoNoEval = -1;
        }

        public virtual IMathExprItemEvaluator.ETipusQuadre TipQuadre(int nArg)
        {
            return IMathExprItemEvaluator.ETipusQuadre.enmQuNormal;
        }

        public virtual IMathExprItemEvaluator.EItemCategory getCategory()
        {
            if (isLogic())
            {
                return IMathExprItemEvaluator.EItemCategory.e_LOGIC;
            }
            else
            {
                return IMathExprItemEvaluator.EItemCategory.e_OP;
            }
        }

        public virtual string AjudaSintaxis()
        {
            return " " + this.getSymbol() + " ";
        }

        public virtual int PosAjudaSintaxis()
        {
            return -1;
        }

        public virtual bool SemanticCheck(int pos,
                                           IList excepcions,
                                           IVariableMap varMap,
                                           int nbArgs,
                                           IValorCampExpr[] pArg,
                                           IList iArg)
        {
            return true;
        }

        public virtual void Dependencies(IDependencies deps,
                                           IVariableMap varMap,
                                           int nbArgs,
                                           IValorCampExpr[] pArg,
                                           IList iArg)
        {
        }

        public static void LoadException(IList excepcions, EParsingExceptionID id, int pos, string itemName, string helpString)
        {
            ParsingException.ParsingExcepData par = new ParsingException.ParsingExcepData();
            par.id = id;
            par.itemName = itemName;
            par.pos = pos;
            par.helpString = helpString;
            excepcions.Add(par);
        }


        public virtual string getHelpString()
        {
            return System.String.Empty;
        }

        /// <summary>
        /// La descripción semantica del operador.
        /// </summary>
        /// <returns>La descripción semantica del operador</returns>
        public virtual string getDescription()
        {
            return System.String.Empty;
        }

        /// <summary>
        /// El simbolo del operador.
        /// </summary>
        /// <returns>El simbolo del operador</returns>
        public virtual string getSymbol()
        {
            return System.String.Empty;
        }

        /// <summary>
        /// Evalua un operador.
        /// Nota: El método evaluate lanza las excepciones generadas por operaciones
        /// de cálculo incorrectas. Por lo tanto hay que controlar estas excepciones
        /// mediante este mecanismo en el momento de su utilización.
        ///       También existen unas funciones matemáticas auxiliares.
        /// </summary>
        /// <param name="varMap">Mapa de variables con sus valores</param>
        /// <param name="nbArgs">Número de argumentos con los que se realiza
        /// la operación</param>
        /// <param name="pArg">Array de valores de las variables</param>
        /// <returns>El operador evaluado.</returns>
        public virtual IValorCampExpr evaluate(IVariableMap varMap,
                               int nbArgs,
                               IValorCampExpr[] pArg)
        {
            return null;
        }

    }


}
