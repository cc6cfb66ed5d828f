/*
 * Pairs a code with a display name for dependency types; ObtenerTipos builds a new three-entry
 * list on each call, coded 1 to 3, and ToString returns the name.
 */
using System.Collections.Generic;

namespace BradeTo.GrafosTR.Estructuras
{
	public class TipoDependecia
	{
		public string Codigo { get; set; }
		public string Nombre { get; set; }

		public TipoDependecia(string codigo, string nombre)
		{
			Codigo = codigo;
			Nombre = nombre;
		}
		public override string ToString()
		{
			return Nombre;
		}
	}

	public class TiposDependecias
	{
		public static List<TipoDependecia> ObtenerTipos()
		{
			return new List<TipoDependecia>
			{
				new TipoDependecia("1", "Dependiente"),
				new TipoDependecia("2", "Multigrupo"),
				new TipoDependecia("3", "Asociada")
			};
		}
	}
}
