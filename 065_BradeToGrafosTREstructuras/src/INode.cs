/*
 * Node contract with several string identifiers and two separate editable edge lists, Children and
 * Parents.
 */
using System.Collections.Generic;

namespace BradeTo.GrafosTR.Estructuras
{
	public interface INode<TNode, TEdge>
		where TNode : INode<TNode, TEdge>
		where TEdge : IEdge<TNode, TEdge>
	{
		IEnumerable<string> Ids { get; }
		IList<TEdge> Children { get; }
		IList<TEdge> Parents { get; }
	}
}
