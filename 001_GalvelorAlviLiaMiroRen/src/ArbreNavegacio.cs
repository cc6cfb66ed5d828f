/*
 * Holds a navigation tree as a flat list of nodes, each linked to its parent by code, and persists
 * it through either .NET ISerializable or a hand-written BinaryReader/BinaryWriter format. AddNode
 * and RemoveNode keep each parent's numFills count in step with its children. RenumeraPags and
 * SetValorMacros rewrite fields of every node in place. CompletarIndexsNodes needs Formul set
 * first, because it looks up each leaf's page through it before giving each leaf the visual index
 * range it spans. Event handlers are only forwarded to Formul, so they are dropped while it is
 * null.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization;
using System.Security.Permissions;

namespace Galvelor.AlviLia.MiroRen;

[Serializable]
public class ArbreNavegacio : ISerializable
{
	/// <summary>
	/// Nodes in display order. A child points at its parent through codiNodepare, and a node added
	/// after a sibling sits directly behind that sibling.
	/// </summary>
	private IList nodes;

	/// <summary>
	/// Read by CompletarIndexsNodes to resolve pages, and the target of the event forwarding below.
	/// </summary>
	private Formul form;

	private string fitxerAjut;

	/// <summary>
	/// Version 2 added fitxerAjut; both readers default it to empty when the stored version is 1.
	/// </summary>
	private const int verSerial = 2;

	public Formul Formul
	{
		get
		{
			return form;
		}
		set
		{
			form = value;
		}
	}

	public string FitxerAjut
	{
		get
		{
			return fitxerAjut;
		}
		set
		{
			fitxerAjut = value;
		}
	}

	public ArbreNavegacio()
	{
		nodes = new List<NodArbreNavegacio>();
		fitxerAjut = string.Empty;
	}

	public ArbreNavegacio(SerializationInfo info, StreamingContext context)
	{
		// Version 1 streams carry no fitxerAjut entry, so it is read only for later versions.
		int versio = info.GetInt32("vSerial");
		nodes = info.GetValue("nodesArbre", typeof(IList)) as IList;
		if (versio > 1)
		{
			fitxerAjut = info.GetString("fitxerAjut");
		}
		else
		{
			fitxerAjut = string.Empty;
		}
	}

	[SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
	public virtual void GetObjectData(SerializationInfo info, StreamingContext context)
	{
		info.AssemblyName = "Galvelor.AlviLia.MiroRen";
		info.AddValue("vSerial", verSerial);
		info.AddValue("nodesArbre", nodes);
		info.AddValue("fitxerAjut", fitxerAjut);
	}

	public ArbreNavegacio(BinaryReader info)
	{
		// The binary layout is version, node count, each node's own record, then fitxerAjut, and
		// GetObjectData(BinaryWriter) writes in this same order.
		int versio = info.ReadInt32();
		nodes = new List<NodArbreNavegacio>();
		int numNodes = info.ReadInt32();
		for (int i = 0; i < numNodes; i++)
		{
			NodArbreNavegacio node = new NodArbreNavegacio(info);
			nodes.Add(node);
		}
		if (versio > 1)
		{
			fitxerAjut = info.ReadString();
		}
		else
		{
			fitxerAjut = string.Empty;
		}
	}

	public virtual void GetObjectData(BinaryWriter info)
	{
		info.Write(verSerial);
		info.Write(nodes.Count);
		foreach (NodArbreNavegacio node in nodes)
		{
			node.GetObjectData(info);
		}
		info.Write(fitxerAjut);
	}

	public virtual void AddFireCanviVisuFull(Formul.FireCanviVisuFull f)
	{
		if (Formul != null)
		{
			Formul.AddFireCanviVisuFull(f);
		}
	}

	public virtual void RemoveCanviVisuFull(Formul.FireCanviVisuFull f)
	{
		if (Formul != null)
		{
			Formul.RemoveCanviVisuFull(f);
		}
	}

	/// <summary>
	/// Validates before inserting. The root (code 0) may only go into an empty tree, a child (code
	/// above 0) only once a root exists, and duplicate codes are rejected. When the parent and
	/// previous-sibling codes are 0 or more, those nodes must exist. A negative codiGermaAnterior
	/// appends the node at the end.
	/// </summary>
	public void AddNode(NodArbreNavegacio node, int codiGermaAnterior)
	{
		ETipusNodeArbre tipusNode = NodArbreNavegacio.CodiNode2TipusNode(node.codiNode);
		if (tipusNode == ETipusNodeArbre.e_NO_NODE)
		{
			throw new Exception("Se debe especificar un código de nodo.");
		}
		if (tipusNode == ETipusNodeArbre.e_NODE_ROOT && nodes.Count > 0)
		{
			throw new Exception("Únicamente se puede insertar el nodo principal en un árbol vacío.");
		}
		if (tipusNode == ETipusNodeArbre.e_NODE_FILL && nodes.Count == 0)
		{
			throw new Exception("En un árbol vacío es necesario insertar el nodo principal.");
		}
		if (GetPosicioNode(node.codiNode) >= 0)
		{
			throw new Exception("El nodo especificado ya existe en el árbol.");
		}
		int posicioPare = -1;
		if (NodArbreNavegacio.CodiNode2TipusNode(node.codiNodepare) != ETipusNodeArbre.e_NO_NODE)
		{
			posicioPare = GetPosicioNode(node.codiNodepare);
			if (posicioPare < 0)
			{
				throw new Exception("El nodo padre especificado no existe en el árbol.");
			}
		}
		if (NodArbreNavegacio.CodiNode2TipusNode(codiGermaAnterior) != ETipusNodeArbre.e_NO_NODE)
		{
			int posicioNode;
			if ((posicioNode = GetPosicioNode(codiGermaAnterior)) < 0)
			{
				throw new Exception("El nodo \"hermano anterior\" especificado no existe en el árbol.");
			}
			// The previous sibling must share the new node's parent, so the node lands among its
			// own siblings.
			if ((nodes[posicioNode] as NodArbreNavegacio).codiNodepare != node.codiNodepare)
			{
				throw new Exception("El código del nodo padre especificado no coincide con el código del padre del nodo hermano.");
			}
			// Inserting at posicioNode + 1 places the node right after its sibling; when the
			// sibling is last, appending does the same.
			if (posicioNode < nodes.Count - 1)
			{
				nodes.Insert(posicioNode + 1, node);
			}
			else
			{
				nodes.Add(node);
			}
		}
		else
		{
			nodes.Add(node);
		}
		// This child count is what CompletarIndexsNodes uses to tell leaves (zero children) from
		// inner nodes.
		if (posicioPare >= 0)
		{
			(nodes[posicioPare] as NodArbreNavegacio).numFills++;
		}
	}

	public NodArbreNavegacio GetNode(int codiNode)
	{
		foreach (object node in nodes)
		{
			if ((node as NodArbreNavegacio).codiNode == codiNode)
			{
				return node as NodArbreNavegacio;
			}
		}
		return null;
	}

	public int NumNodes()
	{
		return nodes.Count;
	}

	/// <summary>
	/// Unlike GetNode, which returns null for an unknown code, an index outside 0..NumNodes()-1
	/// throws.
	/// </summary>
	public NodArbreNavegacio GetNodePos(int pos)
	{
		if (pos < 0 || pos >= nodes.Count)
		{
			throw new Exception("Posición especificada fuera de rango.");
		}
		return nodes[pos] as NodArbreNavegacio;
	}

	public IEnumerator GetEnumerator()
	{
		return nodes.GetEnumerator();
	}

	/// <summary>
	/// Children of the removed node stay in the list but lose their parent, because codiNodepare
	/// becomes -1. The removed node's own parent has its child count reduced, never below zero. An
	/// unknown code still detaches any nodes that named it as their parent.
	/// </summary>
	public void RemoveNode(int codiNode)
	{
		int posicio = -1;
		for (int i = 0; i < nodes.Count; i++)
		{
			NodArbreNavegacio node = nodes[i] as NodArbreNavegacio;
			if (node.codiNode == codiNode)
			{
				posicio = i;
			}
			if (node.codiNodepare == codiNode)
			{
				node.codiNodepare = -1;
			}
		}
		if (posicio > -1)
		{
			NodArbreNavegacio pare = GetNode((nodes[posicio] as NodArbreNavegacio).codiNodepare);
			nodes.RemoveAt(posicio);
			if (pare != null && pare.numFills > 0)
			{
				pare.numFills--;
			}
		}
	}

	public void ClearArbre()
	{
		nodes.Clear();
	}

	public int GetPosicioNode(int codiNode)
	{
		for (int i = 0; i < nodes.Count; i++)
		{
			if ((nodes[i] as NodArbreNavegacio).codiNode == codiNode)
			{
				return i;
			}
		}
		return -1;
	}

	public NodArbreNavegacio GetNodeVisual(int nomVisual)
	{
		foreach (object node in nodes)
		{
			if ((node as NodArbreNavegacio).nomVisual == nomVisual)
			{
				return node as NodArbreNavegacio;
			}
		}
		return null;
	}

	/// <summary>
	/// Shifts page numbers at or after pagini. With pagini 3 and insertant true, a node on page 3
	/// moves to 4 while one on page 2 stays.
	/// </summary>
	public void RenumeraPags(int pagini, bool insertant)
	{
		foreach (object element in nodes)
		{
			NodArbreNavegacio node = element as NodArbreNavegacio;
			if (node.numPag >= pagini)
			{
				if (insertant)
				{
					node.numPag++;
				}
				else
				{
					node.numPag--;
				}
			}
		}
	}

	/// <summary>
	/// Only leaves get indexes. A leaf's page is numPag - 1 in Formul's zero-based page list, and
	/// indexInicial is its visual's index on that page, or -1 if the page is missing.
	/// </summary>
	public void CompletarIndexsNodes()
	{
		List<NodArbreNavegacio> nodesOrdenats = new List<NodArbreNavegacio>();
		foreach (object element in nodes)
		{
			NodArbreNavegacio node = element as NodArbreNavegacio;
			if (node.numFills == 0)
			{
				Full full = form.GetFull(node.numPag - 1);
				if (full != null)
				{
					node.indexInicial = full.GetVisualIndex(node.nomVisual);
				}
				else
				{
					node.indexInicial = -1;
				}
				InsertarOrdenadamentNode(node, nodesOrdenats);
			}
		}
		// Each leaf ends where the next sorted leaf on the same page starts, and otherwise at
		// 20000. Leaves on page 2 at indexes 5 and 12 get indexFinal 12 and 20000.
		int count = nodesOrdenats.Count;
		for (int i = 0; i < count; i++)
		{
			NodArbreNavegacio node = nodesOrdenats[i];
			if (i + 1 < count)
			{
				NodArbreNavegacio seguent = nodesOrdenats[i + 1];
				if (node.numPag == seguent.numPag)
				{
					node.indexFinal = seguent.indexInicial;
				}
				else
				{
					node.indexFinal = 20000;
				}
			}
			else
			{
				node.indexFinal = 20000;
			}
		}
	}

	/// <summary>
	/// Replaces every occurrence of nom in each node's label and help text.
	/// </summary>
	public void SetValorMacros(string nom, string valor)
	{
		IEnumerator enumerator = nodes.GetEnumerator();
		while (enumerator.MoveNext())
		{
			NodArbreNavegacio node = enumerator.Current as NodArbreNavegacio;
			node.etiqueta = node.etiqueta.Replace(nom, valor);
			node.ajuda = node.ajuda.Replace(nom, valor);
		}
	}

	/// <summary>
	/// The sort key is numPag * 10000 + indexInicial, so page 2 index 5 gives 20005. The new node
	/// goes before the first node with a larger key, so equal keys keep their arrival order.
	/// </summary>
	private static void InsertarOrdenadamentNode(NodArbreNavegacio pNode, List<NodArbreNavegacio> nodesOrdenats)
	{
		int posicio = -1;
		for (int i = 0; i < nodesOrdenats.Count && posicio == -1; i++)
		{
			NodArbreNavegacio node = nodesOrdenats[i];
			int clauNode = pNode.numPag * 10000 + pNode.indexInicial;
			int clauActual = node.numPag * 10000 + node.indexInicial;
			if (clauNode < clauActual)
			{
				posicio = i;
			}
		}
		if (posicio == -1)
		{
			nodesOrdenats.Add(pNode);
		}
		else
		{
			nodesOrdenats.Insert(posicio, pNode);
		}
	}
}
