/*
 * Pairs a numeric error code with a description; the constructor fills both public fields.
 */
namespace Bradeto.IURE.Utiles
{
    public class Error
    {
        public int Codigo;
        public string Descripcion;
        
        public Error(int cod, string desc)
        {
            Codigo = cod;
            Descripcion = desc;
        }
    }

}
