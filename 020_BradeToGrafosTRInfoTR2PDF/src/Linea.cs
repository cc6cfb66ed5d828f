/*
 * The base class for a section line; each kind of line reports its own height.
 */
namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public abstract class Linea
    {
        public abstract float DameAltura();
    }
}
