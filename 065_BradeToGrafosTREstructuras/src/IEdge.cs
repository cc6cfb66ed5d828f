/*
 * Edge contract: each edge joins a From node to a To node.
 */
namespace BradeTo.GrafosTR.Estructuras
{
	public interface IEdge<TNode, TEdge>
		where TNode : INode<TNode, TEdge>
		where TEdge : IEdge<TNode, TEdge>
	{
		TNode From { get; set; }
		TNode To { get; set; }
	}
}
