/*
 * Binds a form field's definition (description, help, range bounds, length, dictionaries) to a
 * live value found by name in a FormulValor, and converts between display text and stored text.
 * SincroCamp must run before the value members do anything: it links vCampExpr and subscribes to
 * its change event, which this field raises again as its own event. Entered text passes through
 * Reformat (trim, dictionary code, type-specific parse and normalisation), then ValidaStringVisu
 * (length and numeric range), then SetStringVisu, which writes it. The definition is stored either
 * through ISerializable or through a BinaryReader/BinaryWriter pair whose field order must match.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Galvelor.GARRATRA.Utiles;

namespace Galvelor.AlviLia.MiroRen
{
	/// <summary>
	/// Camp d'un formulari: la definició (descripció, ajuda, rang, longitud, diccionaris) d'un valor
	/// del FormulValor amb el mateix nom. Mostra el valor en format de visualització (es-ES) i
	/// valida i desa el text que s'hi entra.
	/// </summary>
	[Serializable]
	public class Camp : ISerializable
	{
		/// <summary>
		/// Result codes of Reformat, ValidaStringVisu and SetStringVisu. The e_VCF_ members are
		/// aliases that take the numeric value of the member they are assigned from, so either
		/// spelling compares equal.
		/// </summary>
		public enum EFormatError
		{
			NoError = 0,
			NoErrorModificat,
			NoErrorNoModificat,
			ErrorData,
			ErrorIncrementTemps,
			ErrorEnter,
			ErrorDecimal,
			ErrorReal,
			ErrorCampInexistent,
			ErrorNoDiccionari,
			ErrorLongitud,
			ErrorRangMaximMinim,
			ErrorCreu,
			ErrorNif,
			ErrorDNI,
			ErrorNoModificable,
			// Grafies de Visual
			e_VCF_CAMPNOEXIST = ErrorCampInexistent,
			e_VCF_NODICCIO = ErrorNoDiccionari,
			e_VCF_NOERRNOMODIFICAT = NoErrorNoModificat,
			e_VCF_NOMODIF = ErrorNoModificable
		}

		public delegate void FireChangeCamp();

		/// <summary>
		/// Both serialisation paths write this first. Both readers read it and discard it, so the
		/// layout has no per-version branches.
		/// </summary>
		private const int verSerial = 1;

		private string nom;
		private int indexFormuls;
		private string desc;
		private string ajuda;
		private string maxRang;
		private string minRang;
		private int longi;
		private bool maxMinLon;
		private Diccionaris diccionaris;

		/// <summary>
		/// Not serialised: after deserialisation the field is unlinked and has no subscribers until
		/// SincroCamp and AddFireCamp run again.
		/// </summary>
		[NonSerialized] private IValorCampExpr vCampExpr;
		[NonSerialized] private FireChangeCamp fireChangeCamp;

		#region Constructors i serialització
		public Camp()
		{
			nom = desc = ajuda = maxRang = minRang = string.Empty;
			diccionaris = new Diccionaris();
		}

		/// <summary>
		/// Reads the keys written by GetObjectData(SerializationInfo, ...). A missing key throws
		/// SerializationException.
		/// </summary>
		protected Camp(SerializationInfo info, StreamingContext context)
		{
			info.GetInt32("verSerial");
			nom = info.GetString("nom");
			indexFormuls = info.GetInt32("indexFormuls");
			desc = info.GetString("desc");
			ajuda = info.GetString("ajuda");
			maxRang = info.GetString("maxRang");
			minRang = info.GetString("minRang");
			longi = info.GetInt32("longi");
			maxMinLon = info.GetBoolean("maxMinLon");
			diccionaris = info.GetValue("diccionaris", typeof(Diccionaris)) as Diccionaris;
		}

		/// <summary>
		/// Reads fields in exactly the order GetObjectData(BinaryWriter) writes them. A change to
		/// one must be mirrored in the other, or every later field is read from the wrong bytes.
		/// </summary>
		public Camp(BinaryReader info)
		{
			info.ReadInt32();
			nom = info.ReadString();
			indexFormuls = info.ReadInt32();
			desc = info.ReadString();
			ajuda = info.ReadString();
			maxRang = info.ReadString();
			minRang = info.ReadString();
			longi = info.ReadInt32();
			maxMinLon = info.ReadBoolean();
			diccionaris = new Diccionaris(info);
		}

		[SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.SerializationFormatter)]
		public virtual void GetObjectData(SerializationInfo info, StreamingContext context)
		{
			// Fixes the assembly name recorded in the stream, so deserialisation resolves the type
			// against that name.
			info.AssemblyName = "Galvelor.AlviLia.MiroRen";
			info.AddValue("verSerial", verSerial);
			info.AddValue("nom", nom);
			info.AddValue("indexFormuls", indexFormuls);
			info.AddValue("desc", desc);
			info.AddValue("ajuda", ajuda);
			info.AddValue("maxRang", maxRang);
			info.AddValue("minRang", minRang);
			info.AddValue("longi", longi);
			info.AddValue("maxMinLon", maxMinLon);
			info.AddValue("diccionaris", diccionaris);
		}

		public void GetObjectData(BinaryWriter info)
		{
			info.Write(verSerial);
			info.Write(nom);
			info.Write(indexFormuls);
			info.Write(desc);
			info.Write(ajuda);
			info.Write(maxRang);
			info.Write(minRang);
			info.Write(longi);
			info.Write(maxMinLon);
			diccionaris.GetObjectData(info);
		}
		#endregion

		#region Definició
		public string Nom { get { return nom; } set { nom = value; } }
		public int IndexFormuls { get { return indexFormuls; } set { indexFormuls = value; } }
		public string Desc { get { return desc; } set { desc = value; } }
		public string Ajuda { get { return ajuda; } set { ajuda = value; } }
		public string MaxRang { get { return maxRang; } set { maxRang = value; } }
		public string MinRang { get { return minRang; } set { minRang = value; } }
		public int Longi { get { return longi; } set { longi = value; } }
		/// <summary>La longitud ha de ser exactament Longi.</summary>
		public bool MaxMinLon { get { return maxMinLon; } set { maxMinLon = value; } }

		/// <summary>Treu de la visualització els decimals a zero del final (per a tots els camps).</summary>
		public static bool EliminarDecimalsNoSignificatius { get; set; }
		#endregion

		#region Valor
		public IValorCampExpr VCampExprProp { get { return vCampExpr; } }
		public bool ExisteValor { get { return vCampExpr != null; } }
		/// <summary>
		/// With no linked value the field behaves as plain text: display type e_VT_TEXTE and value
		/// type e_VC_STRING.
		/// </summary>
		public EVisuTipus VisuTipus { get { return vCampExpr != null ? vCampExpr.VisuTipus : EVisuTipus.e_VT_TEXTE; } }
		private EVCTipus VCTipus { get { return vCampExpr != null ? vCampExpr.VCTipus : EVCTipus.e_VC_STRING; } }

		/// <summary>
		/// Enllaça el camp amb el valor del mateix nom del FormulValor (o amb cap si no n'hi ha).
		/// </summary>
		public void SincroCamp(FormulValor fValor)
		{
			// The old handler is removed first; without this, the previous value would keep
			// raising this field's event and keep this object reachable. A new Action over the
			// same method still removes it, because delegate removal compares target and method.
			if (vCampExpr != null)
				vCampExpr.RemoveFireValor(new Action<IValorCampExpr>(OnChangeValor));
			// A null FormulValor unlinks the field; otherwise the result of GetCamp for this name
			// decides the link.
			vCampExpr = fValor == null ? null : fValor.GetCamp(nom);
			if (vCampExpr != null)
				vCampExpr.AddFireValor(new Action<IValorCampExpr>(OnChangeValor));
		}

		/// <summary>
		/// Forwards each change of the linked value to this field's subscribers.
		/// </summary>
		private void OnChangeValor(IValorCampExpr v)
		{
			InvokeFireChangeCamp();
		}

		/// <summary>
		/// Display types whose text is parsed and formatted as a decimal number. e_VT_INCDAT counts
		/// as numeric here.
		/// </summary>
		private bool EsNumeric
		{
			get
			{
				EVisuTipus t = VisuTipus;
				return t == EVisuTipus.e_VT_NUM || t == EVisuTipus.e_VT_DECIMAL || t == EVisuTipus.e_VT_PTES
					|| t == EVisuTipus.e_VT_REAL || t == EVisuTipus.e_VT_INCDAT;
			}
		}

		public string StringVisu { get { return StringVisuDecimals(-1); } }

		/// <summary>
		/// Text de visualització; els números porten com a mínim els decimals indicats. Sense decimals
		/// indicats (StringVisu, el text que mostra l'editor del camp) el número surt tal com s'escriu:
		/// amb els seus decimals i sense separador de milers.
		/// </summary>
		public string StringVisuDecimals(int decimals)
		{
			// An unlinked field or empty stored text shows as empty. Non-numeric types show the
			// stored text unchanged.
			if (vCampExpr == null || vCampExpr.ValStr.Length == 0)
				return string.Empty;
			if (!EsNumeric)
				return vCampExpr.ValStr;
			decimal v = vCampExpr.Valor;
			int dec = 0;
			// Integers (e_VT_NUM) keep zero decimals. For other types the field's Decimals is used
			// only when a width was requested; with decimals = -1 the count is the decimal's own
			// scale, taken from bits 16-23 of the fourth GetBits element, so 12.50m gives 2.
			if (VisuTipus != EVisuTipus.e_VT_NUM)
				dec = vCampExpr.Decimals > 0 && decimals >= 0 ? vCampExpr.Decimals : (decimal.GetBits(v)[3] >> 16) & 0xFF;
			// Caps the count at the significant decimals. 12.50m prints invariantly as "12.50", so
			// p = 2; the trimmed "12.5" has length 4, and 4 - 2 - 1 gives 1 decimal. A value with
			// no point gives 0.
			if (EliminarDecimalsNoSignificatius)
			{
				string s = v.ToString(CultureInfo.InvariantCulture);
				int p = s.IndexOf('.');
				dec = Math.Min(dec, p < 0 ? 0 : s.TrimEnd('0').Length - p - 1);
			}
			// Negative decimals selects fixed-point "F", which has no group separators. Otherwise
			// "N" adds group separators and pads to at least the requested decimals: scale 1 with
			// decimals 2 gives "N2".
			return v.ToString((decimals < 0 ? "F" : "N") + Math.Max(dec, decimals).ToString(), Formatejadors.nfivisu);
		}

		/// <summary>
		/// Passa el text de visualització al format amb què es desa el valor (el codi, si és d'un diccionari).
		/// </summary>
		public EFormatError Reformat(string vstr, ref string valorReformatat)
		{
			// Empty or whitespace input is accepted as an empty value, with no further checks.
			string text = vstr == null ? string.Empty : vstr.Trim();
			valorReformatat = text;
			if (text.Length == 0)
				return EFormatError.NoError;
			// When a dictionary entry matches, its code (the text before the first '-') replaces
			// the input, so "01 - North" stores "01". With no match the input is kept and checked
			// as typed.
			if (DiccioCount > 0)
			{
				string item = diccionaris.BuscaItem(text, VCTipus);
				if (item.Length > 0)
					valorReformatat = text = item.Split('-')[0].Trim();
			}
			// Dates are stored as dd.MM.yyyy and hours in invariant TimeSpan "c" form, whatever
			// form was typed.
			switch (VisuTipus)
			{
				case EVisuTipus.e_VT_DATA:
					DateTime data;
					if (!DateTime.TryParse(text, Formatejadors.dtfi, DateTimeStyles.None, out data))
						return EFormatError.ErrorData;
					valorReformatat = data.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture);
					break;
				case EVisuTipus.e_VT_HORA:
					TimeSpan temps;
					if (!TimeSpan.TryParse(text, CultureInfo.InvariantCulture, out temps))
						return EFormatError.ErrorIncrementTemps;
					valorReformatat = temps.ToString("c", CultureInfo.InvariantCulture);
					break;
				// A cross accepts only the PLENA constant, compared ignoring case, and stores its
				// canonical spelling.
				case EVisuTipus.e_VT_CREU:
					if (!text.Equals(DefineConstants.PLENA, StringComparison.OrdinalIgnoreCase))
						return EFormatError.ErrorCreu;
					valorReformatat = DefineConstants.PLENA;
					break;
				case EVisuTipus.e_VT_NIF:
					// Identifiers are checked and stored upper-cased.
					if (!NIF.Comprobar_CIF_NIF_NIE(text.ToUpper()))
						return EFormatError.ErrorNif;
					valorReformatat = text.ToUpper();
					break;
				case EVisuTipus.e_VT_DNI:
					if (!NIF.Comprobar_NIF(text.ToUpper()))
						return EFormatError.ErrorDNI;
					valorReformatat = text.ToUpper();
					break;
				default:
					// Types without a case above that are not numeric, such as text, keep the
					// trimmed input.
					if (!EsNumeric)
						break;
					// Un signe sol, o seguit només de zeros i del separador decimal ("-0", "-0,"), és un número que encara
					// s'escriu: el valor no canvia.
					if ((text[0] == '-' || text[0] == '+') && text.Substring(1).Replace(Formatejadors.nfivisu.NumberDecimalSeparator, "").Trim('0').Length == 0)
					{
						valorReformatat = vCampExpr != null ? vCampExpr.ValStr : string.Empty;
						break;
					}
					// Parsed with the display number format. An integer field also rejects any
					// fractional part, and each numeric type maps to its own error code.
					decimal d;
					if (!decimal.TryParse(text, NumberStyles.Number, Formatejadors.nfivisu, out d)
						|| (VisuTipus == EVisuTipus.e_VT_NUM && d != decimal.Truncate(d)))
					{
						switch (VisuTipus)
						{
							case EVisuTipus.e_VT_NUM: return EFormatError.ErrorEnter;
							case EVisuTipus.e_VT_REAL: return EFormatError.ErrorReal;
							case EVisuTipus.e_VT_INCDAT: return EFormatError.ErrorIncrementTemps;
							default: return EFormatError.ErrorDecimal;
						}
					}
					// The stored text uses the storage format nfibd, not the display one;
					// ValidaStringVisu parses it back with nfibd.
					valorReformatat = d.ToString(Formatejadors.nfibd);
					break;
			}
			return EFormatError.NoError;
		}

		/// <summary>
		/// Format, longitud i rang (MinRang/MaxRang numèrics) del text de visualització.
		/// </summary>
		public EFormatError ValidaStringVisu(string vstr)
		{
			string valor = string.Empty;
			EFormatError err = Reformat(vstr, ref valor);
			if (err != EFormatError.NoError)
				return err;
			// Length is measured on the reformatted stored text, not on what was typed. With Longi
			// = 5, MaxMinLon true needs exactly 5 characters and rejects "1234"; false rejects
			// only more than 5. Longi 0 turns the check off.
			if (longi > 0 && valor.Length > 0 && (maxMinLon ? valor.Length != longi : valor.Length > longi))
				return EFormatError.ErrorLongitud;
			decimal v, limit;
			// Range is checked only for numeric types. A bound that is empty or not a number is
			// skipped, so either side can be open.
			if (valor.Length > 0 && EsNumeric && decimal.TryParse(valor, NumberStyles.Number, Formatejadors.nfibd, out v))
			{
				if (decimal.TryParse(minRang, NumberStyles.Number, Formatejadors.nfibd, out limit) && v < limit)
					return EFormatError.ErrorRangMaximMinim;
				if (decimal.TryParse(maxRang, NumberStyles.Number, Formatejadors.nfibd, out limit) && v > limit)
					return EFormatError.ErrorRangMaximMinim;
			}
			return EFormatError.NoError;
		}

		/// <summary>
		/// Desa el text al valor. Un valor fora de rang es desa i es retorna l'error; els altres errors no es desen.
		/// </summary>
		public EFormatError SetStringVisu(string vstr)
		{
			// An unlinked field cannot store anything.
			if (vCampExpr == null)
				return EFormatError.ErrorCampInexistent;
			EFormatError err = ValidaStringVisu(vstr);
			// Out-of-range text still goes on to be stored, and the range error is returned. Any
			// other error returns before anything is written.
			if (err != EFormatError.NoError && err != EFormatError.ErrorRangMaximMinim)
				return err;
			string valor = string.Empty;
			// Reformat runs again because ValidaStringVisu does not return the reformatted text;
			// its result was already checked.
			Reformat(vstr, ref valor);
			// When the value is a ValorCampExpr, writing ValStr raises its change event if the
			// text differs, and that event reaches this field through OnChangeValor.
			if (!valor.Equals(vCampExpr.ValStr))
			{
				vCampExpr.ValStr = valor;
				if (err == EFormatError.NoError)
					err = EFormatError.NoErrorModificat;
			}
			// Valid and changed gives NoErrorModificat; valid and unchanged gives
			// NoErrorNoModificat. A range error is returned whether or not the text changed.
			return err == EFormatError.NoError ? EFormatError.NoErrorNoModificat : err;
		}
		#endregion

		#region Diccionaris
		/// <summary>
		/// Text del diccionari que correspon al valor: codi, descripció o tots dos ("codi - descripció").
		/// </summary>
		public string StringVisuDiccio(bool ambcodi, bool ambdesc)
		{
			// Finds the entry for the stored value and splits code from description at the first "
			// - ". For "01 - North": both flags give the whole entry, ambcodi alone gives "01",
			// and ambdesc alone gives "North". No entry, or neither flag, falls back to
			// StringVisu. An entry without " - " is returned whole.
			string item = diccionaris.BuscaItem(vCampExpr == null ? string.Empty : vCampExpr.ValStr, VCTipus);
			int p = item.IndexOf(" - ");
			if (item.Length == 0)
				return StringVisu;
			if (p < 0 || (ambcodi && ambdesc))
				return item;
			if (ambcodi)
				return item.Substring(0, p);
			return ambdesc ? item.Substring(p + 3) : StringVisu;
		}

		/// <summary>Llista jeràrquica: les descripcions porten els nivells separats per '|'.</summary>
		public bool EsLlista()
		{
			// True when any entry returned by GetDiccionari contains '|'.
			return GetDiccionari().Exists(s => s.IndexOf('|') >= 0);
		}

		public bool MirarDiccio(string cs) { return diccionaris.MirarDiccio(cs); }
		public bool EstaDiccio(string val, bool dicleft) { return diccionaris.EstaDiccio(val, dicleft, VCTipus); }
		public string GetStringDiccio(int pos) { return diccionaris.GetStringDiccio(pos); }
		public int DiccioActual { get { return diccionaris.DiccioActual; } set { diccionaris.DiccioActual = value; } }
		public int DefecteDiccio { get { return diccionaris.Defecte; } set { diccionaris.Defecte = value; } }
		public int AddStringDiccio(string cs, bool duplicats) { return diccionaris.AddStringDiccio(cs, duplicats); }
		public int SetDiccionari(List<string> acs, bool duplicats) { return diccionaris.SetDiccionari(acs, duplicats); }
		public List<string> GetDiccionari() { return diccionaris.GetDiccionari(); }
		public int CountDiccios { get { return diccionaris.Count; } }
		public int DiccioCount { get { return diccionaris.DiccioCount; } }
		public int AddDiccionari(List<string> acs, bool duplicats) { return diccionaris.AddDiccionari(acs, duplicats); }
		public int RemoveDiccionari() { return diccionaris.RemoveDiccionari(); }
		#endregion

		#region Events
		public void AddFireCamp(FireChangeCamp f)
		{
			// Delegate.Combine with a null list returns f itself, so the first subscription needs
			// no special case.
			fireChangeCamp = Delegate.Combine(fireChangeCamp, f) as FireChangeCamp;
		}

		public void RemoveFireCamp(FireChangeCamp f)
		{
			fireChangeCamp = Delegate.Remove(fireChangeCamp, f) as FireChangeCamp;
		}

		public void InvokeFireChangeCamp()
		{
			// The null check covers a field with no subscribers, including after Delegate.Remove
			// takes out the last one.
			if (fireChangeCamp != null)
				fireChangeCamp();
		}
		#endregion
	}
}
