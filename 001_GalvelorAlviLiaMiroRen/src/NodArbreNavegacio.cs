/*
 * Holds one navigation-tree node as public fields and writes or reads them in a fixed order
 * through ISerializable or a BinaryReader/BinaryWriter. Node codes encode the node kind: a
 * negative code means no node, 0 means the root and any positive value means a child.
 */
using System;
using System.IO;
using System.Runtime.Serialization;
using System.Security.Permissions;

namespace Galvelor.AlviLia.MiroRen;

[Serializable]
public class NodArbreNavegacio : ISerializable
{
	/// <summary>
	/// ArbreNavegacio.AddNode derives the node kind from this code and rejects a code already in
	/// the tree.
	/// </summary>
	public int codiNode;

	public int codiNodepare;

	public string etiqueta;

	public string ajuda;

	public int numPag;

	public int nomVisual;

	public bool estaObert;

	/// <summary>
	/// ArbreNavegacio maintains this count as children are added and removed; zero marks a leaf.
	/// </summary>
	public int numFills;

	/// <summary>
	/// Set by ArbreNavegacio.CompletarIndexsNodes for leaves, and -1 until then.
	/// </summary>
	public int indexInicial;

	public int indexFinal;

	public string link;

	private const int verSerial = 2;

	/// <summary>
	/// Every code and index starts at -1, so a fresh node counts as no node until codiNode is set.
	/// </summary>
	public NodArbreNavegacio()
	{
		codiNode = -1;
		codiNodepare = -1;
		etiqueta = string.Empty;
		ajuda = string.Empty;
		numPag = -1;
		nomVisual = -1;
		estaObert = false;
		numFills = 0;
		indexInicial = -1;
		indexFinal = -1;
		link = string.Empty;
	}

	protected NodArbreNavegacio(SerializationInfo info, StreamingContext context)
	{
		int versio = info.GetInt32("vSerial");
		codiNode = info.GetInt32("codiNode");
		codiNodepare = info.GetInt32("codiNodepare");
		etiqueta = info.GetString("etiqueta");
		ajuda = info.GetString("ajuda");
		numPag = info.GetInt32("numPag");
		nomVisual = info.GetInt32("nomVisual");
		estaObert = info.GetBoolean("estaObert");
		numFills = info.GetInt32("numFills");
		indexInicial = info.GetInt32("indexInicial");
		indexFinal = info.GetInt32("indexFinal");
		// Version 2 added link; version 1 data gets an empty one.
		if (versio > 1)
		{
			link = info.GetString("link");
		}
		else
		{
			link = string.Empty;
		}
	}

	[SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.SerializationFormatter)]
	public virtual void GetObjectData(SerializationInfo info, StreamingContext context)
	{
		info.AssemblyName = "Galvelor.AlviLia.MiroRen";
		info.AddValue("vSerial", verSerial);
		info.AddValue("codiNode", codiNode);
		info.AddValue("codiNodepare", codiNodepare);
		info.AddValue("etiqueta", etiqueta);
		info.AddValue("ajuda", ajuda);
		info.AddValue("numPag", numPag);
		info.AddValue("nomVisual", nomVisual);
		info.AddValue("estaObert", estaObert);
		info.AddValue("numFills", numFills);
		info.AddValue("indexInicial", indexInicial);
		info.AddValue("indexFinal", indexFinal);
		info.AddValue("link", link);
	}

	/// <summary>
	/// The field order must match GetObjectData(BinaryWriter) exactly, because the stream carries
	/// no names.
	/// </summary>
	public NodArbreNavegacio(BinaryReader info)
	{
		int versio = info.ReadInt32();
		codiNode = info.ReadInt32();
		codiNodepare = info.ReadInt32();
		etiqueta = info.ReadString();
		ajuda = info.ReadString();
		numPag = info.ReadInt32();
		nomVisual = info.ReadInt32();
		estaObert = info.ReadBoolean();
		numFills = info.ReadInt32();
		indexInicial = info.ReadInt32();
		indexFinal = info.ReadInt32();
		if (versio > 1)
		{
			link = info.ReadString();
		}
		else
		{
			link = string.Empty;
		}
	}

	public void GetObjectData(BinaryWriter info)
	{
		info.Write(verSerial);
		info.Write(codiNode);
		info.Write(codiNodepare);
		info.Write(etiqueta);
		info.Write(ajuda);
		info.Write(numPag);
		info.Write(nomVisual);
		info.Write(estaObert);
		info.Write(numFills);
		info.Write(indexInicial);
		info.Write(indexFinal);
		info.Write(link);
	}

	/// <summary>
	/// Root maps to 0 and child to 1, so CodiNode2TipusNode on the result gives back the same kind;
	/// anything else gives -1.
	/// </summary>
	public static int TipusNode2CodiNode(ETipusNodeArbre tipusNode)
	{
		if (tipusNode == ETipusNodeArbre.e_NODE_ROOT)
		{
			return 0;
		}
		if (tipusNode == ETipusNodeArbre.e_NO_NODE)
		{
			return -1;
		}
		if (tipusNode == ETipusNodeArbre.e_NODE_FILL)
		{
			return 1;
		}
		return -1;
	}

	public static ETipusNodeArbre CodiNode2TipusNode(int codiNode)
	{
		if (codiNode < 0)
		{
			return ETipusNodeArbre.e_NO_NODE;
		}
		if (codiNode == 0)
		{
			return ETipusNodeArbre.e_NODE_ROOT;
		}
		return ETipusNodeArbre.e_NODE_FILL;
	}
}
