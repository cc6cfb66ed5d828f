/*
 * Keeps a list of directed edges whose ends are node names (From, To) and answers two questions
 * over a chosen subset of them. The first is whether the subset contains a cycle, in which case
 * the edge that closes it is recorded in CycledEdge. The second is which simple paths lead from
 * one node to another. Both use depth-first recursion that scans Edges for the current node's
 * outgoing edges and keeps only those contained in allowedEdges.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace BradeTo.GrafosTR.Estructuras
{
    public class Graph<T> where T : IEdge
    {
        public Graph()
        {
            Edges = new List<T>();
        }

        public List<T> Edges { get; set; }
        public IEdge CycledEdge { get; set; }

        public bool HasCycle()
        {
            return HasCycle(Edges);
        }

        public bool HasCycle(List<T> allowedEdges)
        {
            // visited is shared across all start nodes, so nodes already explored are not explored
            // again; recStack holds the nodes on the current recursion path.
            var visited = new HashSet<string>();
            var recStack = new HashSet<string>();

            // Buscar ciclos desde cada vértice único de inicio
            foreach (var startNode in Edges.Select(e => e.From).Distinct())
            {
                if (HasCycleDFS(startNode, visited, recStack, allowedEdges, out IEdge cycledEdge))
                {
                    // The first cycle found wins, and CycledEdge is written only when a cycle is
                    // found.
                    this.CycledEdge = cycledEdge;
                    return true;
                }
            }

            return false;
        }

        // Método auxiliar para DFS
        private bool HasCycleDFS(string currentNode, HashSet<string> visited, HashSet<string> recStack, List<T> allowedEdges, out IEdge cycledEdge)
        {
            if (!visited.Contains(currentNode))
            {
                visited.Add(currentNode);
                recStack.Add(currentNode);

                // Obtener aristas salientes desde el nodo actual
                foreach (var edge in Edges.Where(e => e.From == currentNode && allowedEdges.Contains(e)))
                {
                    if (!visited.Contains(edge.To))
                    {
                        if (HasCycleDFS(edge.To, visited, recStack, allowedEdges, out cycledEdge))
                        {
                            return true;
                        }
                    }
                    else if (recStack.Contains(edge.To))
                    {
                        // An edge back to a node still on recStack closes a cycle, and that edge
                        // is the one reported: for A→B→A with the search starting at A, it is B→A.
                        cycledEdge = edge; // Se encontró un ciclo
                        return true;
                    }
                }
            }

            // Leaving a node takes it off the current path; a node that was already visited also
            // ends up here and returns false.
            recStack.Remove(currentNode);
            cycledEdge = null;
            return false;
        }

        // Obtener todos los caminos posibles entre startNode y endNode
        public List<List<T>> GetAllPaths(string startNode, string endNode, List<T> allowedEdges)
        {
            var visited = new HashSet<string>();
            var currentPath = new List<T>();
            var allPaths = new List<List<T>>();

            FindAllPaths(startNode, endNode, visited, currentPath, allowedEdges, allPaths);

            return allPaths;
        }

        // Método auxiliar para encontrar todos los caminos posibles
        private void FindAllPaths(string currentNode, string endNode, HashSet<string> visited, List<T> currentPath, List<T> allowedEdges, List<List<T>> allPaths)
        {
            // Here visited holds only the nodes of the current path and is undone on the way back.
            // Paths therefore never repeat a node, but different paths may share nodes, and their
            // number can grow exponentially.
            visited.Add(currentNode);

            // Obtener aristas salientes desde el nodo actual
            foreach (var edge in Edges.Where(e => e.From == currentNode && allowedEdges.Contains(e)))
            {
                if (!visited.Contains(edge.To))
                {
                    currentPath.Add(edge);

                    // The path is copied because currentPath changes as the search backtracks. The
                    // search does not continue past endNode, and when startNode equals endNode
                    // that node is already visited, so no path is found.
                    if (edge.To == endNode)
                    {
                        // Si llegamos al nodo final, guardamos el camino
                        allPaths.Add(new List<T>(currentPath));
                    }
                    else
                    {
                        FindAllPaths(edge.To, endNode, visited, currentPath, allowedEdges, allPaths);
                    }

                    currentPath.RemoveAt(currentPath.Count - 1);
                }
            }

            visited.Remove(currentNode);
        }
    }
}
