/*
 * Keeps one cached configuration per section name: a function map, an operator map and a prefix
 * list built by Lector, plus the time they were read. Each public getter takes the shared lock,
 * calls LeeConfiguracion to load or refresh the entry, and then returns one part of it. An entry
 * older than HoresRefresc hours (8 by default) is rebuilt on the next access.
 */
using System;
using System.Collections.Generic;
using Galvelor.AlviLia.Expresions;

namespace Galvelor.AlviLia.AlviLiaConfig
{
	public class ExprItemsSingleton
	{
		#region Variables privadas
		/// <summary>
		/// This initializer runs the private constructor, which creates hashConfig before any
		/// static member is used; hashConfig has no initializer of its own, so it is not reset
		/// afterwards.
		/// </summary>
		private static ExprItemsSingleton instancia = new ExprItemsSingleton();
		private static double hRefresc = 8;
		private static readonly object bloqueig = new object();
		#endregion
		#region Constructors: Singleton
		private ExprItemsSingleton()
		{
			hashConfig = new Dictionary<string,ConfigExpressions>();
		}
		#endregion

		#region Public Methods
		public static ExprItemsSingleton DameInstancia()
		{
			return instancia;
		}

		private class ConfigExpressions
		{
			public functionMap fuMap = null;
			public operatorMap opMap = null;
			public List<string> prefixos = null;
			public DateTime data;
		}
		private static Dictionary<string, ConfigExpressions> hashConfig;
		/// <summary>
		/// Called only inside lock (bloqueig), because the Dictionary is not synchronized. If
		/// Lector throws on a first load, no entry is added and the exception reaches the caller.
		/// </summary>
		private static void LeeConfiguracion(string sSeccio)
		{
			ConfigExpressions cfg = null;
			if (!hashConfig.ContainsKey(sSeccio))
			{
				Lector l = new Lector(sSeccio);
				cfg = new ConfigExpressions();
				cfg.data = DateTime.Now;
				cfg.fuMap = l.DaMapaFunciones();
				cfg.opMap = l.DaMapaOperadores();
				cfg.prefixos = l.DaPrefijos();
				hashConfig.Add(sSeccio, cfg);
			}
			else
			{
				cfg = hashConfig[sSeccio];
				// The comparison is strictly greater than. With 8 hours, an entry read at 09:00 is
				// kept at 17:00 and rebuilt at 17:30, when its age is 8.5.
				if ((DateTime.Now.Subtract(cfg.data).TotalHours) > hRefresc)
				{
					cfg.data = DateTime.Now;
					Lector l = new Lector(sSeccio);
					cfg.fuMap = l.DaMapaFunciones();
					cfg.opMap = l.DaMapaOperadores();
					cfg.prefixos = l.DaPrefijos();
				}
			}
		}

		public static operatorMap DaMapaOperadores(string sSeccio)
		{
			lock (bloqueig)
			{
				LeeConfiguracion(sSeccio);
				return hashConfig[sSeccio].opMap;
			}
		}

		public static functionMap DaMapaFunciones(string sSeccio)
		{
			lock (bloqueig)
			{
				LeeConfiguracion(sSeccio);
				return hashConfig[sSeccio].fuMap;
			}
		}

		public static List<string> DaPrefijos(string sSeccio)
		{
			lock (bloqueig)
			{
				LeeConfiguracion(sSeccio);
				return hashConfig[sSeccio].prefixos;
			}
		}
		/// <summary>
		/// A new value applies to existing entries too, because their age is checked against it on
		/// every access.
		/// </summary>
		public static double HoresRefresc
		{
			set { hRefresc = value; }
			get { return hRefresc; }
		}
		#endregion
	}
}
