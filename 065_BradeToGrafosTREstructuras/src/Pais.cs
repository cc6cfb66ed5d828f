 
/*
 * Holds a country code with its display name, and shows as the name when rendered as text.
 */
namespace BradeTo.GrafosTR.Estructuras
{
    public class Pais 
    {
        public Pais(string codigo, string nombre)
        {            
            Codigo = codigo;
            Nombre = nombre;
        }

        public string Codigo { get; set; }
        public string Nombre { get; set; }

        public override string ToString()
        {
            return Nombre;
        }
    }
}
