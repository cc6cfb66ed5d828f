using System;
using System.Collections;
using System.Collections.Generic;

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Esta clase es el mapa de operadores que hemos hecho implementa la clase MathExprParser
    /// y aglutina el acceso al operador por su nombre y el orden de sus símbolos en el léxico.
    /// </summary>
    public class operatorMap : IOperatorMap
    {
        IDictionary map;
        IDictionary mapId;
        List<string> ordre;

        /// <summary>
        /// Contindrà tots els operadors del nostre llenguatge.
        /// </summary>
        public operatorMap()
        {
            map = new Dictionary<string, IMathOperator>();

            mapId = new Dictionary<string, IMathOperator>();
            ordre = new List<string>();
            inserta(new AddOp());
            inserta(new MinusOp());
            inserta(new MultOp());
            inserta(new DivOp());
            inserta(new ExpOp());
            inserta(new UnaryMinusOp());
            inserta(new UnaryAddOp());
            inserta(new ModuloOp());
            inserta(new GreaterThanOp());
            inserta(new LesserThanOp());
            inserta(new GreaterEqualThanOp());
            inserta(new LesserEqualThanOp());
            inserta(new EqualOp());
            inserta(new NotEqualOp());
            inserta(new AndOp());
            inserta(new OrOp());
            inserta(new SepOp());
            inserta(new UnaryNotOp());
            inserta(new AssignationOp());
            inserta(new QuadraOp());
            ordenaLength();
        }
        public operatorMap(IMathOperator[] arrOperadors)
        {
            map = new Dictionary<String, IMathOperator>();
            mapId = new Dictionary<String, IMathOperator>();
            ordre = new List<string>();

            if (arrOperadors == null)
            {
                return;
            }

            for (int i = 0; i < arrOperadors.Length; i++)
            {
                inserta(arrOperadors[i]);
            }
            ordenaLength();
        }

        public IMathOperator getOp(string opID, bool oneArgOp)
        {
            string opIDComp;
            if (oneArgOp)
            {
                opIDComp = opID + "1";
            }
            else
            {
                opIDComp = opID;
            }

            if (mapId.Contains(opIDComp))
            {
                return (IMathOperator)mapId[opIDComp];
            }
            else
            {
                return null;
            }
        }

        public bool ExistOp(String op)
        {
            return map.Contains(op);
        }

        /// <summary>
        /// Retorna l'operador que te el identificador indicat.
        /// </summary>
        /// <param name="opID">Identificador de l'operador.</param>
        /// <returns></returns>
        public IMathOperator getOpID(string opID)
        {
            if (mapId.Contains(opID))
            {
                return (IMathOperator)mapId[opID];
            }
            else
            {
                return null;
            }
        }


        public int get_Count()
        {
            return mapId.Count;
        }

        public int get_CountSymbols()
        {
            return map.Count;
        }

        public string symbolAt(int i)
        {
            return ordre[i];
        }

        public bool inserta(IMathOperator op)
        {
            if (!map.Contains(op.getSymbol()))
            {
                map.Add(op.getSymbol(), op);
            }

            mapId.Add(op.getID(), op);
             
            return true;
        }

        public System.Collections.IDictionaryEnumerator GetIDEnumerator()
        {
            return mapId.GetEnumerator();
        }

        /// <summary>
        /// Funció que farà de comparador dels símbols amb la taula de símbols del léxic
        /// per saber quin és el símbol correcte a l'utilitzar en l'expressió.
        /// </summary>
        /// <returns></returns>
        public System.Collections.IDictionaryEnumerator GetEnumerator()
        {
            return map.GetEnumerator();
        }

        private class Comparador : IComparer<string>
        {
            public int Compare(string x, string y)
            {
                int longx = x.Length;
                int longy = y.Length;

                if (longx < longy)
                {
                    return 1;
                }
                else if (longx > longy)
                {
                    return -1;
                }
                else
                {
                    return 0;
                }
            }
        }

        /// <summary>
        /// Ordena la tabla de operadores de mayor a menor
        /// por la longitud del lexema correspondiente.
        /// En caso de empate, el orden no se especifica.
        /// </summary>
        private void ordenaLength()
        {
            IDictionaryEnumerator it;
            it = map.GetEnumerator();
            while (it.MoveNext())
            {
                ordre.Add(it.Key as string);
            }

            IComparer<string> myComp = new Comparador();
            ordre.Sort(myComp);
        }

    }
}
