/*
 * Replaces personal names and identity documents in a key-to-value dictionary with sequential
 * labels and copies every other entry unchanged. Anonimizar decides per key. Keys in the name list
 * go through AnonimizarNombre. Keys in the document list go through AnonimizarDoc unless
 * NIF.Comprobar_CIF accepts the trimmed value. Each helper keeps a per-instance map from the
 * normalised original to its label, so a repeated value gets the same label within one call and in
 * later calls on the same instance.
 */
using Galvelor.GARRATRA.Utiles;
using System.Collections.Generic;
using System.Linq;

namespace BradeTo.GrafosTR.LectorDepositos
{
	public class Anonimizador
	{
		/// <summary>
		/// Maps a normalised name to its PERSONA_n label; its Count sets the next number.
		/// </summary>
		Dictionary<string, string> _nombresAnonimizados;
		/// <summary>
		/// Maps an upper-cased document value to its DOC_n label, numbered the same way.
		/// </summary>
		Dictionary<string, string> _docsAnonimizados;
		List<string> _clavesNombres;
		List<string> _clavesDocs;

		const string PREFIJO_NOMBRE = "PERSONA";
		const string PREFIJO_DOC = "DOC";

		public Anonimizador()
		{
			_nombresAnonimizados = new Dictionary<string, string>();
			_docsAnonimizados = new Dictionary<string, string>();
			
			_clavesNombres = DameClavesNombres();

			_clavesDocs = DameClavesDocs();
		}



		public Dictionary<string, string> Anonimizar(Dictionary<string, string> listaClaves)
		{
			Dictionary<string, string> result = new Dictionary<string, string>();

			foreach (var item in listaClaves)
			{
				if (_clavesNombres.Contains(item.Key))
				{
					var valAnonimizado = AnonimizarNombre(item.Value);
					result.Add(item.Key, valAnonimizado);
				}
				else if (_clavesDocs.Contains(item.Key) && !NIF.Comprobar_CIF(item.Value.Trim()))
				{
					// Reached only for document keys whose trimmed value NIF.Comprobar_CIF
					// rejects; accepted values fall to the else branch and are copied as they are.
					var valAnonimizado = AnonimizarDoc(item.Value);
					result.Add(item.Key, valAnonimizado);
				}
				else
				{
					result.Add(item.Key, item.Value);
				}
			}

			return result;
		}

		string AnonimizarNombre(string valor)
		{
			var valorModificado = NormalizaTexto(valor);
			string result;

			if (_nombresAnonimizados.ContainsKey(valorModificado))
			{
				_nombresAnonimizados.TryGetValue(valorModificado, out result);
			}
			else
			{
				// Labels count from 1 in order of first appearance: the first distinct name
				// becomes PERSONA_1, the second PERSONA_2, and a repeat of the first returns
				// PERSONA_1 again.
				result = string.Format("{0}_{1}", PREFIJO_NOMBRE, _nombresAnonimizados.Count() + 1);
				_nombresAnonimizados.Add(valorModificado, result);
			}

			return result;
		}

		string AnonimizarDoc(string valor)
		{
			// The value is only upper-cased, not trimmed or stripped of accents, so "ab1 " and
			// "AB1" get different DOC labels.
			var valorModificado = valor.ToUpper();
			string result;

			if (_docsAnonimizados.ContainsKey(valorModificado))
			{
				_docsAnonimizados.TryGetValue(valorModificado, out result);
			}
			else
			{
				result = string.Format("{0}_{1}", PREFIJO_DOC, _docsAnonimizados.Count() + 1);
				_docsAnonimizados.Add(valorModificado, result);
			}

			return result;
		}

		List<string> DameClavesNombres()
		{
			return new List<string>
			{
				"8230001", "8230011", "8230021", "8230101", "8230111", "8230121",
				"8210005", "8210006", "8210007", "8210008", "8210009",
				"8210010", "8210011", "8210012", "8210013", "8210014",
				"8210100", "8210101", "8210102", "8210103", "8210104",
				"8210105", "8210106", "8210107", "8210108", "8210109",
				"8210110", "8210111", "8210112", "8210113", "8210114",
				"8210115", "8210116", "8210117", "8210118", "8210119",
				"8210120", "8210121", "8210122", "8210123", "8210124",
				"8210125", "8210126", "8210127", "8210128", "8210129",
			};
		}

		List<string> DameClavesDocs()
		{
			var listaDocEmp = new List<string>
			{
				"8230004", "8230014", "8230024", "8230104", "8230114", "8230124",
			};

			var listaDocIure = new List<string>
			{
				"8211005", "8211006", "8211007", "8211008", "8211009",
				"8211010", "8211011", "8211012", "8211013", "8211014",
				"8211100", "8211101", "8211102", "8211103", "8211104",
				"8211105", "8211106", "8211107", "8211108", "8211109",
				"8211110", "8211111", "8211112", "8211113", "8211114",
				"8211115", "8211116", "8211117", "8211118", "8211119",
				"8211120", "8211121", "8211122", "8211123", "8211124",
				"8211125", "8211126", "8211127", "8211128", "8211129",
			};

			var listaDocAdministradores = new List<string>();
			// Each of the 10 starts yields 40 keys stepping by 10, for example 8230201, 8230211 …
			// 8230591, giving 400 generated keys after the fixed lists.
			int[] iniciosSeries = { 8230201, 8232001, 8230206, 8232006, 8231001, 8233001, 8231002, 8233002, 8231003, 8233003 };
			const int numClavesSerie = 40;
			foreach (int inicio in iniciosSeries)
			{
				for (int indice = 0; indice < numClavesSerie; indice++)
				{
					listaDocAdministradores.Add((inicio + indice * 10).ToString());
				}
			}

			return listaDocEmp.Concat(listaDocIure).Concat(listaDocAdministradores).ToList();
		}

		string NormalizaTexto(string texto)
		{
			texto = texto.Trim();
			// Removes every space and comma, so " Ábc, d " becomes "ABCD" once
			// SustituirAcentosyUpper has run.
			texto = texto.Replace(" ", "").Replace(",", "");

			return SustituirAcentosyUpper(texto);
		}

		static string SustituirAcentosyUpper(string texto)
		{
			// The two strings are matched by position and must stay the same length. ToUpper runs
			// first, so lower-case accented letters are covered too, and letters not listed keep
			// their form.
			string con_acentos = "ÀÁÄÈÉËÌÍÏÒÓÖÙÚÜ";
			string sin_acentos = "AAAEEEIIIOOOUUU";

			texto = texto.ToUpper();

			for (int i = 0; i < con_acentos.Length; i++)
			{
				texto = texto.Replace(con_acentos[i], sin_acentos[i]);
			}

			return texto;
		}
	}
}
