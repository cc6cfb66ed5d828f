/*
 * Keeps three parallel lists with one entry per value set: its id, its FormulCamp and its
 * FormulValor, all sharing one index. AddFormulValor and RemoveFormulValor change all three
 * together. SetFormulValor and SincroCamp copy values from a FormulValor into its FormulCamp.
 * Lookups by id go through GetIndexFV first, and most accessors turn a bad index into null, false
 * or -1 instead of an exception. Both serialization paths write the entries in index order as id,
 * camp, then values.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization;
using System.Security.Permissions;

namespace Galvelor.AlviLia.MiroRen;

[Serializable]
internal class ArrayCamps : ISerializable
{
	private List<FormulValor> arrsFormulValor;

	private List<FormulCamp> arrsFormulCamps;

	/// <summary>
	/// Index i here matches index i in the other two lists. Lookups use IndexOf, so id equality
	/// decides matches.
	/// </summary>
	private List<IIdFormul> idsFormulValor;

	private const int verSerial = 1;

	private IIdFormul GetIdFormulValor(int index)
	{
		try
		{
			return idsFormulValor[index];
		}
		catch (ArgumentOutOfRangeException)
		{
			return null;
		}
	}

	public ArrayCamps()
	{
		arrsFormulValor = new List<FormulValor>();
		arrsFormulCamps = new List<FormulCamp>();
		idsFormulValor = new List<IIdFormul>();
	}

	public ArrayCamps(SerializationInfo info, StreamingContext context)
	{
		// The version is read but not used; every stored entry has the same three values.
		info.GetInt32("verSerial");
		arrsFormulValor = new List<FormulValor>();
		arrsFormulCamps = new List<FormulCamp>();
		idsFormulValor = new List<IIdFormul>();
		int numValors = info.GetInt32("numFv");
		for (int i = 0; i < numValors; i++)
		{
			// Entry keys carry the index, so the first entry uses "IdFv0", "fCamps0" and
			// "fFormulValor0", with the entry count stored under "numFv".
			IIdFormul id = info.GetValue("IdFv" + i.ToString(), typeof(IdFormul)) as IdFormul;
			idsFormulValor.Add(id);
			FormulCamp camps = info.GetValue("fCamps" + i.ToString(), typeof(FormulCamp)) as FormulCamp;
			arrsFormulCamps.Add(camps);
			FormulValor valors = info.GetValue("fFormulValor" + i.ToString(), typeof(FormulValor)) as FormulValor;
			arrsFormulValor.Add(valors);
		}
	}

	[SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
	public void GetObjectData(SerializationInfo info, StreamingContext context)
	{
		info.AssemblyName = "Galvelor.AlviLia.MiroRen";
		info.AddValue("verSerial", verSerial);
		info.AddValue("numFv", Count);
		for (int i = 0; i < this.idsFormulValor.Count; i++)
		{
			info.AddValue("IdFv" + i.ToString(), GetIdFormulValor(i));
			info.AddValue("fCamps" + i.ToString(), GetFormulCamp(i));
			info.AddValue("fFormulValor" + i.ToString(), GetFormulValor(i));
		}
	}

	/// <summary>
	/// Reads in the order GetObjectData(BinaryWriter) writes: version, count, then id, camp and
	/// values for each entry.
	/// </summary>
	public ArrayCamps(BinaryReader info)
	{
		info.ReadInt32();
		arrsFormulValor = new List<FormulValor>();
		arrsFormulCamps = new List<FormulCamp>();
		idsFormulValor = new List<IIdFormul>();
		int numValors = info.ReadInt32();
		for (int i = 0; i < numValors; i++)
		{
			IIdFormul id = new IdFormul();
			id = id.DesSerialitzaBinari(info);
			idsFormulValor.Add(id);
			FormulCamp camps = new FormulCamp(info);
			arrsFormulCamps.Add(camps);
			FormulValor valors = new FormulValor(info);
			arrsFormulValor.Add(valors);
		}
	}

	public void GetObjectData(BinaryWriter info)
	{
		info.Write(verSerial);
		info.Write(Count);
		for (int i = 0; i < idsFormulValor.Count; i++)
		{
			(GetIdFormulValor(i) as IdFormul).SerialitzaBinari(info);
			GetFormulCamp(i).GetObjectData(info);
			GetFormulValor(i).GetObjectData(info);
		}
	}

	/// <summary>
	/// Replaces the values of an existing id and syncs its camp. An unknown id raises
	/// ArgumentOutOfRangeException to the caller; only ArgumentNullException becomes -1.
	/// </summary>
	public int SetFormulValor(FormulValor arr)
	{
		int index;
		try
		{
			index = GetIndexFV(arr.IdFormul);
			if (index < 0)
			{
				throw new ArgumentOutOfRangeException("Valores inválidos para la visualización", arr.IdFormul, "Índice de conjunto de valores inválido");
			}
			arrsFormulValor[index] = arr;
			GetFormulCamp(index).SincroCamp(arr);
		}
		catch (ArgumentNullException)
		{
			return -1;
		}
		return index;
	}

	public FormulValor GetFormulValor(int index)
	{
		try
		{
			return arrsFormulValor[index];
		}
		catch (ArgumentNullException)
		{
			return null;
		}
		catch (ArgumentOutOfRangeException)
		{
			return null;
		}
	}

	/// <summary>
	/// Only ArgumentNullException is caught here, so an out-of-range index still throws, unlike
	/// GetFormulValor.
	/// </summary>
	public FormulCamp GetFormulCamp(int index)
	{
		try
		{
			return arrsFormulCamps[index];
		}
		catch (ArgumentNullException)
		{
			return null;
		}
	}

	public int GetIndexFV(IIdFormul id)
	{
		return idsFormulValor.IndexOf(id);
	}

	public IIdFormul GetIdFV(int index)
	{
		try
		{
			return idsFormulValor[index];
		}
		catch (ArgumentOutOfRangeException)
		{
			return null;
		}
	}

	public string GetDescFV(int index)
	{
		try
		{
			return (idsFormulValor[index] as IdFormul).Descripcion;
		}
		catch (ArgumentOutOfRangeException)
		{
			return null;
		}
	}

	public string GetDescFV(IIdFormul id)
	{
		return GetDescFV(GetIndexFV(id));
	}

	/// <summary>
	/// Returns -1 when the id is already present, -2 when the id is empty, and otherwise the new
	/// index. Each new entry starts with an empty FormulCamp.
	/// </summary>
	public int AddFormulValor(FormulValor arr)
	{
		if (GetIndexFV(arr.IdFormul) >= 0)
		{
			return -1;
		}
		if (arr.IdFormul.Buit())
		{
			return -2;
		}
		arrsFormulValor.Add(arr);
		arrsFormulCamps.Add(new FormulCamp());
		idsFormulValor.Add(arr.IdFormul);
		return idsFormulValor.Count - 1;
	}

	public int RemoveFormulValor(IIdFormul id)
	{
		return RemoveFormulValor(GetIndexFV(id));
	}

	/// <summary>
	/// An unknown id reaches here as -1. The first RemoveAt throws before any list changes, so the
	/// lists stay aligned and -1 is returned.
	/// </summary>
	public int RemoveFormulValor(int idx)
	{
		try
		{
			idsFormulValor.RemoveAt(idx);
			arrsFormulValor.RemoveAt(idx);
			arrsFormulCamps.RemoveAt(idx);
			return idx;
		}
		catch (ArgumentOutOfRangeException)
		{
		}
		catch (ArgumentNullException)
		{
		}
		return -1;
	}

	public void SincroCamp()
	{
		for (int i = 0; i < Count; i++)
		{
			if (GetFormulValor(i) != null)
			{
				GetFormulCamp(i).SincroCamp(GetFormulValor(i));
			}
		}
	}

	public IValorCampExpr GetValor(IIdFormul id, string nom)
	{
		return GetValor(GetIndexFV(id), nom);
	}

	public bool SetValor(IIdFormul id, IValorCampExpr c)
	{
		return SetValor(GetIndexFV(id), c);
	}

	/// <summary>
	/// A bad index makes GetFormulValor return null, and the resulting exception is caught, so the
	/// result is null.
	/// </summary>
	public IValorCampExpr GetValor(int idx, string nom)
	{
		try
		{
			return GetFormulValor(idx).GetCamp(nom);
		}
		catch (Exception)
		{
			return null;
		}
	}

	/// <summary>
	/// Follows the same pattern: any failure, including an unknown index, returns false.
	/// </summary>
	public bool SetValor(int idx, IValorCampExpr c)
	{
		try
		{
			GetFormulValor(idx).SetCamp(c);
		}
		catch (Exception)
		{
			return false;
		}
		return true;
	}

	public Camp GetCamp(IIdFormul id, string nom)
	{
		return GetCamp(GetIndexFV(id), nom);
	}

	public bool SetCamp(IIdFormul id, Camp c)
	{
		return SetCamp(GetIndexFV(id), c);
	}

	public Camp GetCamp(int idx, string nom)
	{
		try
		{
			return GetFormulCamp(idx).GetCamp(nom);
		}
		catch (Exception)
		{
			return null;
		}
	}

	public bool SetCamp(int idx, Camp c)
	{
		try
		{
			GetFormulCamp(idx).SetCamp(c);
		}
		catch (Exception)
		{
			return false;
		}
		return true;
	}

	public int Count => idsFormulValor.Count;

	/// <summary>
	/// True as soon as any stored FormulValor reports a change.
	/// </summary>
	public bool Modificat
	{
		get
		{
			for (int i = 0; i < Count; i++)
			{
				if (arrsFormulValor[i].Modificat)
				{
					return true;
				}
			}
			return false;
		}
	}
}
