using System;
using System.Collections;
using System.Text;

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Función para compilación de Expresiones Matemáticas.
    /// </summary>
    public abstract class MathFunction : IMathFunction
    {
        public const int c_NbArgUndefined = -1;

        /// <summary>
        /// Función evaluar
        /// </summary>
        /// <param name="varMap">Mapa de variables con sus valores</param>
        /// <param name="nbArgs">Número de argumentos con los que se realiza
        /// la función</param>
        /// <param name="pArg">Array de valores de las variables</param>
        /// <returns>El operador evaluado.</returns>
        public abstract IValorCampExpr evaluate(IVariableMap varMap,
                                                 int nbArgs,
                                                 IValorCampExpr[] pArg);

     
        /// <summary>
        /// Devuelve la descripción del uso de la función en el lenguaje.
        /// </summary>
        /// <returns></returns>
        public abstract string getHelpString();

        /// <summary>
        /// Devuelve la descripción semántica de la función.
        /// </summary>
        /// <returns></returns>
        public abstract string getDescription();

        /// <summary>
        /// Devuelve el símbolo de la función.
        /// </summary>
        /// <returns></returns>
        public abstract string getSymbol();

        /// <summary>
        /// Número de argumentos que utiliza al evaluarse la función.
        /// </summary>
        /// <returns>Número de argumentos </returns>
        public abstract int getNbArgs();


        protected const decimal cero = 0m;
        protected Ayuda ayudaM;


        public MathFunction()
        {
            this.ayudaM = new Ayuda();
            EstablecerAyuda();
        }

        public virtual void EstablecerAyuda()
        {
        }

        /// <summary>
        /// Indica si la función ha de depender de variables, de gente externa
        /// o si puede depender sólo de constantes o si es fija.
        /// </summary>
        /// <returns>True si la función es una constante</returns>
        public virtual bool isConstant()
        {
            return true;
        }

        /// <summary>
        /// Indica que la función es cacheable.
        /// No retorna caracteres de control (i.e.: '\t', '\n',etc)
        /// </summary>
        /// <returns>True si la función es cacheable</returns>
        public virtual bool isCacheable()
        {
            return false;
        }

        /// <summary>
        /// Realiza la asignación del valor indicado. Esta función sólo será implementada
        /// por las funciones cuyos nombres admitan esta posibilidad (i.e.:GuardarValor).
        /// </summary>
        public virtual void assign(IValorCampExpr pVal)
        {
        }


        public virtual String getID()
        {
            return getSymbol() + getNbArgs().ToString("D");
        }


        [CLSCompliant(false)]
        public virtual IMathExprItemEvaluator.EItemType getType()
        {
            return IMathExprItemEvaluator.EItemType.e_FUNC;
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
            if (isAssignable())
            {
                return IMathExprItemEvaluator.EItemCategory.e_FASSIG;
            }
            else
            {
                return IMathExprItemEvaluator.EItemCategory.e_FUNC;
            }
        }

        public virtual string AjudaSintaxis()
        {
            StringBuilder sb = new StringBuilder(256);
            sb.Append (" ");
            sb.Append(getSymbol());
            sb.Append("(");
            for (int i = 1; i<getNbArgs();i++)
            {
                sb.Append(",");
            }
            sb.Append(")");

            return sb.ToString();
        }


        public virtual int PosAjudaSintaxis()
        {
            return getSymbol().Length + 2;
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
    }
}
