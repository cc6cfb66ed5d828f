using System;
using System.Collections.Generic;
using System.Collections;

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Mapa que almacena las funciones externas del lenguaje y que realiza las
    /// funciones implementadas en la interfaz IFunctionMap:
    /// 
    /// getFunc: Función que dependiendo del nombre de función que se le pase 
    /// devolverá una función o otra, hasta devolver todas las funciones
    /// del lenguaje.
    /// 
    /// getFuncID: Función que a partir de un identificador de función devuelve
    /// la función externa detallada.
    /// 
    /// ExistFunc: Función que devuelve si existe o no una función externa con
    /// el nombre que se le ha pasado.
    /// 
    /// Inserta: Función para insertar funciones externas nuevas escritas por
    /// otros usuarios, hecho que permite hacer crecer de manera indefinida el
    /// lenguaje aquí planteado.
    /// 
    /// get_count: Función que retorna la el número de funciones.
    /// 
    /// get_CountSymbols: Función que retorna la el número de funciones por
    /// símbolo. Esto es necesario porque hay funciones que tienen dos nombres
    /// y la segunda no tiene parámetros y la utilizan principalmente las
    /// nuevas funciones, como la que obtiene el valor de un campo de la GUI
    /// dada su ruta.
    /// 
    /// symbolAt(int i): Función que retorna el símbolo en la posición i dentro
    /// del mapa de funciones.
    /// </summary>
    public class functionMap : IFunctionMap
    {
        IDictionary map;
        IDictionary mapId;

        public functionMap()
        {
            map = new Dictionary<string, IMathFunction>();
            mapId = new Dictionary<String, IMathFunction>();

            inserta(new SinFct());
            inserta(new ArcSinFct());
            inserta(new SinhFct());
            inserta(new CosFct());
            inserta(new ArcCosFct());
            inserta(new CoshFct());
            inserta(new TanFct());
            inserta(new ArcTanFct());
            inserta(new TanhFct());
            inserta(new SqrtFct());
            inserta(new MinFct());
            inserta(new MaxFct());
            inserta(new AbsFct());
            inserta(new CeilFct());
            inserta(new FloorFct());
            inserta(new LogFct());
            inserta(new Log10Fct());
            inserta(new AvgFct());
            inserta(new SumFct());
            inserta(new SiFct());
            inserta(new RoundFct());
            inserta(new RoundDigitsFct());
            inserta(new EsNuloFct());
            inserta(new ValorEntreFct());
            inserta(new ObtenerValorFct());
            inserta(new GuardarValorFct());
            inserta(new MaxDuplaFct());
        }

        public functionMap(IMathFunction[] arrFuncions)
        {
            map = new Dictionary<string, IMathFunction>();
            mapId = new Dictionary<String, IMathFunction>();

            if (arrFuncions == null)
            {
                return;
            }

            for (int i = 0; i < arrFuncions.Length; i++)
            {
                inserta(arrFuncions[i]);
            }
        }

        public IMathFunction getFunc(string funcID, int nbArgs)
        {
            string cad = funcID + nbArgs.ToString("D");

            IMathFunction retFunc;
            if (mapId.Contains(cad))
            {
                retFunc = (IMathFunction)mapId[cad];
            }
            else
            {
                cad = funcID + MathFunction.c_NbArgUndefined.ToString("D");

                if (mapId.Contains(cad))
                {
                    retFunc = (IMathFunction)mapId[cad];
                }
                else
                {
                    retFunc = null;
                }
            }

            return retFunc;
        }

        public IMathFunction getFunc(string func)
        {
            if (map.Contains(func))
            {
                return (IMathFunction)map[func];
            }
            else
            {
                return null;
            }
            
        }


        public bool ExistFunc(string func)
        {
            return map.Contains(func);
        }

        /// <summary>
        /// Retorna la funcio que te el identificador indicat.
        /// </summary>
        /// <param name="funcID">Identificador de la funcio.</param>
        /// <returns></returns>
        public IMathFunction getFuncID(string funcID)
        {
            if (mapId.Contains(funcID))
            {
                return (IMathFunction)mapId[funcID];
            }
            else
            {
                return null;
            }
        }


        public bool inserta(IMathFunction fu)
        {
            if (!map.Contains(fu.getSymbol()))
            {
                map.Add(fu.getSymbol(), fu);
            }

            mapId.Add(fu.getID(), fu);

            return true;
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
            IDictionaryEnumerator it;
            List<string> ordre = new List<string>();
            it = map.GetEnumerator();
            while (it.MoveNext())
            {
                ordre.Add(it.Key as string);
            }
            return ordre[i];
        }

        public System.Collections.IDictionaryEnumerator GetIDEnumerator()
        {
            return mapId.GetEnumerator();
        }


        /// <summary>
        /// Función que permite el acceso al diccionario de funciones.
        /// </summary>
        /// <returns></returns>
        public System.Collections.IDictionaryEnumerator GetEnumerator()
        {
            return map.GetEnumerator();
        }
    }



}
