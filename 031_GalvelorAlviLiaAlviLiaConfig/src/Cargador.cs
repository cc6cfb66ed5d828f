using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;

namespace Galvelor.CargaDinamica
{
	/// <summary>
	/// Càrrega dinàmica dels tipus d'una DLL indicada per la seva ruta.
	/// Una ruta relativa es pren respecte a la carpeta de l'aplicació.
	/// </summary>
	public static class Cargador
	{
		public static Type[] DaTipos(string rutaDll)
		{
			if (!Path.IsPathRooted(rutaDll))
				rutaDll = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, rutaDll);
			return Assembly.LoadFrom(rutaDll).GetTypes();
		}

		/// <summary>
		/// Tipus de la DLL filtrats per nom de classe (nom curt o complet, separats per comes o punt i coma):
		/// només els indicats, o tots menys els indicats si excluir és cert.
		/// </summary>
		public static Type[] DaTipos(string rutaDll, string nombresClases, bool excluir)
		{
			List<string> noms = new List<string>();
			foreach (string nom in nombresClases.Split(',', ';'))
			{
				if (nom.Trim().Length > 0)
					noms.Add(nom.Trim());
			}
			List<Type> tipos = new List<Type>();
			foreach (Type t in DaTipos(rutaDll))
			{
				if ((noms.Contains(t.Name) || noms.Contains(t.FullName)) != excluir)
					tipos.Add(t);
			}
			return tipos.ToArray();
		}
	}
}
