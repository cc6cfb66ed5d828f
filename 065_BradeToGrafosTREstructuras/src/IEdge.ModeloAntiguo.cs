/*
 * Contract for an edge exposing only its From and To identifiers.
 */
namespace BradeTo.GrafosTR.Estructuras
{
    public interface IEdge
    {
        string From { get; }
        string To { get; }

    }
}
