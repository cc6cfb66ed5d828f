/*
 * Pairs a numeric warning code with a description; CopiarFichero reports each rejected import this
 * way.
 */
namespace Bradeto.IURE.Utiles
{
    public class Warning
    {
        public int Codigo;
        public string Descripcion;
        
        public Warning(int cod, string desc)
        {
            Codigo = cod;
            Descripcion = desc;
        }
    }

}
