/*
 * Keeps a directed graph whose nodes may be known by several string ids, and offers traversals
 * over the edges stored on the nodes themselves. Each node holds its outgoing edges in Children
 * and its incoming edges in Parents, while the graph keeps the node set and an id index that maps
 * every known id to one canonical node. AddNode and AddEdge both go through AddOrGetCanonicalNode,
 * so a node object whose ids are already known is swapped for the stored one before any edge is
 * attached. HasCycle records the edge that closed a detected cycle in CycledEdge. The static path
 * searches take node arguments directly and read only their Parents or Children, so they work on
 * any nodes, not just those in this graph.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace BradeTo.GrafosTR.Estructuras
{
public class Graph<TNode, TEdge>
    where TNode : INode<TNode, TEdge>
    where TEdge : IEdge<TNode, TEdge>
{
    /// <summary>
    /// Many ids can point to the same canonical node; blank ids are never stored as keys.
    /// </summary>
    private readonly Dictionary<string, TNode> _indexById;
    /// <summary>
    /// Node set used by enumeration, counting and cycle search; it holds only canonical nodes.
    /// </summary>
    private readonly HashSet<TNode> _nodes;

    public Graph()
    {
        _indexById = new Dictionary<string, TNode>();
        _nodes = new HashSet<TNode>();
    }

    /// <summary>
    /// Empties every node's edge lists before dropping the nodes, so node objects held elsewhere
    /// carry no edges into a later build; CycledEdge is reset as well.
    /// </summary>
    public void ClearNodes()
    {
        foreach (var node in _nodes)
        {
            node.Children.Clear();
            node.Parents.Clear();
        }
        _indexById.Clear();
        _nodes.Clear();
        CycledEdge = default;
    }

    /// <summary>
    /// Returns the stored node that shares any id with the argument, or stores the argument. For
    /// example, if a node with ids {"A"} exists and a node with ids {"A","B"} arrives, "B" is
    /// indexed to the existing node and the new object is discarded. If the ids match two different
    /// stored nodes, the first match in id order wins and the other ids are remapped to it.
    /// </summary>
    private TNode AddOrGetCanonicalNode(TNode node)
    {
        if (node == null)
            throw new ArgumentNullException(nameof(node));

        // ¿Ya existe algún nodo con alguno de sus IDs?
        if (TryGetNodeValue(node.Ids, out var existing))
        {
            // Sincronizar índice con el nodo canónico
            foreach (var id in node.Ids.Where(x => !string.IsNullOrWhiteSpace(x)))
            {
                // Points every id of the incoming node at the canonical node, so later lookups by
                // any of these aliases find it.
                _indexById[id] = existing;
            }
            return existing;
        }

        // No existe: añadir este
        _nodes.Add(node);
        foreach (var id in node.Ids.Where(x => !string.IsNullOrWhiteSpace(x)))
        {
            _indexById[id] = node;
        }
        return node;
    }


    public void AddNode(TNode node)
    {
        AddOrGetCanonicalNode(node);
    }

    public void AddNodes(IEnumerable<TNode> nodes)
    {
        if (nodes == null) return;
        foreach (var n in nodes) AddNode(n);
    }


    /// <summary>
    /// Looks up the canonical node by the argument's ids, so a different object with a shared id
    /// still removes the stored node. Edges are removed from both ends before the node goes away,
    /// and every index entry that points to it is dropped, including aliases added by other nodes.
    /// </summary>
    public bool RemoveNode(TNode node)
    {
        if (node == null) return false;

        // Trabajar con el canónico si existe
        if (!TryGetNodeValue(node.Ids, out var canonical))
            return false;

        // Limpiar aristas entrantes y salientes
        foreach (var e in canonical.Children.ToList())
        {
            RemoveEdge(e);
        }
        foreach (var e in canonical.Parents.ToList())
        {
            RemoveEdge(e);
        }
        // Limpiar índice
        foreach (var id in _indexById.Where(kv => ReferenceEquals(kv.Value, canonical)).Select(kv => kv.Key).ToList())
        {
            // The keys are gathered into a list first because removing from a dictionary while
            // enumerating it throws.
            _indexById.Remove(id);
        }

        return _nodes.Remove(canonical);
    }

    public IEnumerable<TNode> GetNodes() => _nodes;

    /// <summary>
    /// Obtiene le valor del nodo correspondiente a alguno de sus Ids (la clave del diccionario)
    /// </summary>
    /// <exception cref="ArgumentNullException"></exception>
    public bool TryGetNodeValue(IEnumerable<string> nodeIds, out TNode node)
    {
        // Ids are tried in enumeration order, skipping blank ones, and the first id found in the
        // index decides the result.
        if (nodeIds == null)
            throw new ArgumentNullException(nameof(nodeIds));

        foreach (var id in nodeIds.Where(x => !string.IsNullOrWhiteSpace(x)))
        {
            if (_indexById.TryGetValue(id, out node))
                return true;
        }

        node = default;
        return false;
    }

    /// <summary>
    /// Obtiene le valor del nodo correspondiente al Id (la clave del diccionario)
    /// </summary>
    /// <exception cref="ArgumentNullException"></exception>
    public bool TryGetNodeValue(string id1, out TNode node)
    {
        if (string.IsNullOrWhiteSpace(id1))
            throw new ArgumentNullException(nameof(id1));

        if (_indexById.TryGetValue(id1, out node))
            return true;

        node = default;
        return false;
    }

    /// <summary>
    /// Intenta obtener el valor del nodo correspondiente a alguno de los dos Ids (la clave del diccionario)
    /// </summary>
    /// <exception cref="ArgumentNullException"></exception>
    public bool TryGetNodeValue(string id1, string id2, out TNode node)
    {
        // Throws only when both ids are blank; a single blank id is skipped and the other id is
        // tried.
        if (string.IsNullOrWhiteSpace(id1) && string.IsNullOrWhiteSpace(id2))
            throw new ArgumentNullException("Both ids are null or empty");

        if (!string.IsNullOrWhiteSpace(id1) && _indexById.TryGetValue(id1, out node))
            return true;

        if (!string.IsNullOrWhiteSpace(id2) && _indexById.TryGetValue(id2, out node))
            return true;

        node = default;
        return false;
    }

    public int NodeCount => _nodes.Count;

    [Obsolete("Los nodos no tienen orden. Igual habria que añadir una proerty Orden a la clase sociedad")]
    public int IndexOfNode(TNode node)
    {
        if (node == null) throw new ArgumentNullException(nameof(node));
        var list = _nodes.ToList();
        return list.IndexOf(node);
    }

    

    /// <summary>
    /// Set only when HasCycle finds a cycle. A later call that finds none leaves the previous
    /// value; only ClearNodes resets it.
    /// </summary>
    public TEdge CycledEdge { get; protected set; }

    /// <summary>
    /// Both endpoints are first added or replaced by their canonical nodes, and the edge's From and
    /// To are rewritten to them. With allowDuplicates the same edge instance is not inserted twice,
    /// as judged by the edge's own equality. Without it, the call throws if the source already has
    /// a child edge between the same two nodes.
    /// </summary>
    public void AddEdge(TEdge edge, bool allowDuplicates=true)
    {
        if (edge == null) throw new ArgumentNullException(nameof(edge));

        
        // Asegurarnos de que los nodos canónicos estén usados en el borde
        var fromCanon = AddOrGetCanonicalNode(edge.From);
        var toCanon = AddOrGetCanonicalNode(edge.To);

        edge.From = fromCanon;
        edge.To = toCanon;

        if (allowDuplicates)
        {

            // Insertar en colecciones evitando duplicados exactos 
            //(aunque fromCanon y edge.From sean el mismo objeto iguales tambien deben serlo)

            if (!fromCanon.Children.Contains(edge))
                fromCanon.Children.Add(edge);

            if (!toCanon.Parents.Contains(edge))
                toCanon.Parents.Add(edge);

        }
        else
        {
            if (fromCanon.Children.Any(e => e.From.Equals(edge.From) && e.To.Equals(edge.To)))
                throw new InvalidOperationException("Edge already exists in the graph.");
            if (toCanon.Children.Any(e => e.From.Equals(edge.From) && e.To.Equals(edge.To)))
                throw new InvalidOperationException("Edge already exists in the graph.");

            // Each edge is stored in its source's Children and its target's Parents; RemoveEdge
            // and every traversal depend on both lists being kept in step.
            fromCanon.Children.Add(edge);
            toCanon.Parents.Add(edge);
        }
    }

    public void AddEdges(IEnumerable<TEdge> edges, bool allowDuplicates=true)
    {
        if (edges == null) return;
        foreach (var e in edges) AddEdge(e, allowDuplicates);
    }

    public bool RemoveEdge(TEdge edge)
    {
        if (edge == null) return false;
        var removed = false;

        if (edge.From != null)
            removed |= edge.From.Children.Remove(edge);

        if (edge.To != null)
            removed |= edge.To.Parents.Remove(edge);

        return removed;
    }

    /// <summary>
    /// Edges are read only from Children, so an edge counts as part of the graph through its source
    /// node.
    /// </summary>
    public IEnumerable<TEdge> GetEdges()
    {
        // Distinct evita devolver la misma arista más de una vez
        return _nodes.SelectMany(n => n.Children).Distinct();
    }

    public bool HasCycle() => HasCycle(e => true);

    public bool HasCycle(List<TEdge> allowedEdges)
    {
        if (allowedEdges == null) throw new ArgumentNullException(nameof(allowedEdges));
        // List.Contains is a linear scan per edge, so the predicate version is cheaper for large
        // filters.
        return HasCycle(e => allowedEdges.Contains(e));
    }

    public bool HasCycle(Func<TEdge, bool> allowedEdgePredicate)
    {
        if (allowedEdgePredicate == null) throw new ArgumentNullException(nameof(allowedEdgePredicate));

        // The visited set is shared across all start nodes, so each node is expanded once;
        // recStack holds the nodes on the current DFS path.
        var visited = new HashSet<TNode>();
        var recStack = new HashSet<TNode>();

        foreach (var node in _nodes)
        {
            if (HasCycleDFS(node, visited, recStack, allowedEdgePredicate, out TEdge cycledEdge))
            {
                CycledEdge = cycledEdge;
                return true;
            }

        }
        return false;
    }

    /// <summary>
    /// A child edge that reaches a node still on recStack closes a cycle. For A-&gt;B and B-&gt;A,
    /// the search from A puts A then B on the stack, and B's edge back to A is returned as the
    /// cycled edge.
    /// </summary>
    private bool HasCycleDFS(TNode currentNode, HashSet<TNode> visited, HashSet<TNode> recStack, Func<TEdge, bool> allowedEdgePredicate, out TEdge cycledEdge)
    {
        cycledEdge = default;

        if (!visited.Contains(currentNode))
        {
            visited.Add(currentNode);
            recStack.Add(currentNode);

            foreach (var e in currentNode.Children.Where(e => allowedEdgePredicate((TEdge)e)))
            {
                TNode child = e.To;

                // A child that was already fully explored in an earlier branch is not on recStack
                // and does not count as a cycle.
                if (!visited.Contains(child) && HasCycleDFS(child, visited, recStack, allowedEdgePredicate, out cycledEdge))
                {
                    return true;
                }
                else if (recStack.Contains(child))
                {
                    cycledEdge = e;
                    return true;
                }
            }
        }

        // Runs also when the node was already visited on entry, where the removal has no effect.
        recStack.Remove(currentNode);
        return false;
    }


    /// <summary>
    /// Walks incoming edges upward from startNode and collects every simple path that reaches
    /// endNode. Each path lists edges starting with the one entering startNode. For B-&gt;C (e1)
    /// and A-&gt;B (e2), GetAllParentPaths(C, A) gives [[e1, e2]]. Only edges passing the predicate
    /// are followed. When startNode equals endNode the result is empty.
    /// </summary>
    public static List<List<TEdge>> GetAllParentPaths(TNode startNode, TNode endNode, Func<TEdge, bool> allowedEdgePredicate)
    {
        if (allowedEdgePredicate == null)
            throw new ArgumentNullException(nameof(allowedEdgePredicate));
        if (startNode == null)
            throw new ArgumentNullException(nameof(startNode));
        if (endNode == null)
            throw new ArgumentNullException(nameof(endNode));

        var visited = new HashSet<TNode>();
        var currentPath = new List<TEdge>();
        var allPaths = new List<List<TEdge>>();

        FindAllParentPaths(startNode, endNode, allowedEdgePredicate, visited, currentPath, allPaths);

        return allPaths;
    }

    private static void FindAllParentPaths(TNode currentNode, TNode endNode, Func<TEdge, bool> allowedEdgePredicate,
        HashSet<TNode> visited, List<TEdge> currentPath, List<List<TEdge>> allPaths)
    {
        // Visited holds only the nodes on the current path and is undone on return, so a node can
        // appear in several paths but never twice in one.
        visited.Add(currentNode);

        foreach (var e in currentNode.Parents.Where(e => allowedEdgePredicate((TEdge)e)))
        {

            // Evita ciclos
            if (!visited.Contains(e.From))
            {
                currentPath.Add(e);

                // The search stops at endNode and does not continue past it.
                if (e.From.Equals(endNode))
                {
                    // Guarda una copia de la ruta actual
                    allPaths.Add(new List<TEdge>(currentPath));
                }
                else
                {
                    FindAllParentPaths(e.From, endNode, allowedEdgePredicate, visited, currentPath, allPaths);
                }

                // Backtracking
                currentPath.RemoveAt(currentPath.Count - 1);
            }
        }

        visited.Remove(currentNode);
    }

    /// <summary>
    /// Unlike GetAllParentPaths, this returns true when startNode equals endNode, and it stops at
    /// the first path found.
    /// </summary>
    public static bool ExistsAnyParentPath(TNode startNode, TNode endNode, Func<TEdge, bool> allowedEdgePredicate)
    {
        if (allowedEdgePredicate == null)
            throw new ArgumentNullException(nameof(allowedEdgePredicate));
        if (startNode == null)
            throw new ArgumentNullException(nameof(startNode));
        if (endNode == null)
            throw new ArgumentNullException(nameof(endNode));

        var visited = new HashSet<TNode>();
        
        return ExistsAnyParentPath(startNode, endNode, allowedEdgePredicate, visited);
    }

    private static bool ExistsAnyParentPath(TNode currentNode, TNode endNode, Func<TEdge, bool> allowedEdgePredicate,
        HashSet<TNode> visited)
    {
        if (currentNode.Equals(endNode))
        {
            return true;
        }

        visited.Add(currentNode);

        foreach (var e in currentNode.Parents.Where(e => allowedEdgePredicate((TEdge)e)))
        {
            
            // Evita ciclos
            if (!visited.Contains(e.From))
            {

                if (ExistsAnyParentPath(e.From, endNode, allowedEdgePredicate, visited))
                    return true;
            }
        }

        // A node is only unmarked after every branch below it has failed, so it may be searched
        // again when reached by another route.
        visited.Remove(currentNode);
        return false;
    }

    /// <summary>
    /// Follows outgoing edges from startNode. Visits are tracked per edge rather than per node, so
    /// a path may pass through the same node more than once but never reuses an edge. Because the
    /// search continues past endNode, a path that reaches endNode, leaves it, and comes back is
    /// recorded at each arrival.
    /// </summary>
    public static List<List<TEdge>> GetAllPathsNew(TNode startNode, TNode endNode, Func<TEdge, bool> allowedEdgePredicate)
    {
        if (allowedEdgePredicate == null)
            throw new ArgumentNullException(nameof(allowedEdgePredicate));
        if (startNode == null)
            throw new ArgumentNullException(nameof(startNode));
        if (endNode == null)
            throw new ArgumentNullException(nameof(endNode));

        
        var visitedEdges = new HashSet<TEdge>();
        var currentPath = new List<TEdge>();
        var allPaths = new List<List<TEdge>>();

        FindAllPathsNew(startNode, endNode, allowedEdgePredicate, visitedEdges, currentPath, allPaths);

        return allPaths;
    }

    private static void FindAllPathsNew(TNode currentNode, TNode endNode, Func<TEdge, bool> allowedEdgePredicate,
        HashSet<TEdge> visitedEdges, List<TEdge> currentPath, List<List<TEdge>> allPaths)
    {
        foreach (var e in currentNode.Children.Where(e => allowedEdgePredicate((TEdge)e)))
        {
            if (!visitedEdges.Contains(e))
            {
                currentPath.Add(e);
                visitedEdges.Add(e);

                // When startNode equals endNode, every path that returns to the start is recorded.
                if(e.To.Equals(endNode))
                {
                    allPaths.Add(new List<TEdge>(currentPath));
                }
                    
                FindAllPathsNew(e.To, endNode, allowedEdgePredicate, visitedEdges, currentPath, allPaths);
                
                // Backtracking
                currentPath.RemoveAt(currentPath.Count - 1);
                visitedEdges.Remove(e);
            }
        }
    }


}}
