using Galvelor.AlviLia;
using System;
using System.Collections.Generic;
using System.Collections;

namespace Galvelor.AlviLia
{
	public class ResFunctionMap : IResFunctionMap
    {
        /// <summary>
        /// The map from strings to objects.
        /// </summary>
        private Dictionary<string, object> map;

		public ResFunctionMap()
		{
            map = new Dictionary<string, object>(10001);
		}

        /// <summary>
        /// Obté el resultat de la funció de la llista.
        /// </summary>
        /// <param name="func">Nom de la funció.</param>
        /// <returns>El resultat de la funció.</returns>
        public IValorCampExpr get_ResFunc(string func)
        {
            try
            {
                if (! map.ContainsKey(func))
                    return null;

                return map[func] as IValorCampExpr;
            }
            catch (System.Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Estableix el resultat de la funció a la llista. Si ja existia es sobreescriu.
        /// </summary>
        /// <param name="func">Nom de la funció.</param>
        /// <param name="res">Resultat de la funció.</param>
        public void set_ResFunc(string func, IValorCampExpr res)
        {
            try
            {
                map[func] = res;
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Obté el resultat de la funció de la llista.
        /// </summary>
        /// <param name="func">Nom de la funció.</param>
        /// <returns>El resultat de la funció.</returns>
        public string get_StrFunc(string func)
        {
            try
            {
                if (!map.ContainsKey(func))
                    return null;

                return map[func] as string;
            }
            catch (System.Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Estableix el resultat de la funció a la llista. Si ja existia es sobreescriu.
        /// </summary>
        /// <param name="func">Nom de la funció.</param>
        /// <param name="res">Resultat de la funció.</param>
        public void set_StrFunc(string func, string res)
        {
            try
            {
                map[func] = res;
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Obté el resultat de la funció de la llista.
        /// </summary>
        /// <param name="func">Nom de la funció.</param>
        /// <returns>El resultat de la funció.</returns>
        public virtual object get_ObjFunc(string func)
        {
            if (!map.ContainsKey(func))
                return null;

            return map[func];
        }

        /// <summary>
        /// Estableix el resultat de la funció a la llista. Si ja existia es sobreescriu.
        /// </summary>
        /// <param name="func">Nom de la funció.</param>
        /// <param name="res">Resultat de la funció.</param>
        public virtual void set_ObjFunc(string func, object res)
        {
            try
            {
                map[func] = res;
            }
            catch (System.Exception)
            {
            }
        }
        /// <summary>
        /// Indica si la llista té l'índex especificat.
        /// </summary>
        /// <param name="func">Nom de la funció.</param>
        public bool ExistResFunc(string func)
        {
            return map.ContainsKey(func);
        }

		public string getIndexValor(string simbol, string id, int nbArgs, IValorCampExpr[] pArg)
		{
			string res = simbol;
			res += "(";
			for (int i = 0; i < nbArgs; i++)
			{
				if (i > 0) res += ",";
				res += pArg[i].ValStr;
			}
			res += ")";
			if (id != null) res+= id;
			return res;
		}
		public string getIndexString (string simbol, string id, IList parametros)
		{
			string res = simbol;
			res += "(";
			if (parametros != null) 
			{
				for (int i = 0; i < parametros.Count; i++)
				{
					if (i > 0) res += ",";
					res += parametros[i].ToString();
				}
			}
			res += ")";
			if (id != null) res+= id;
			return res;
		}

	}
}
