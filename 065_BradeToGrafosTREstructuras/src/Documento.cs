/*
 * Pairs a code with a display name for identity document types; two static factories build a new
 * list per call, six types for persons and a three-type subset for companies.
 */
using System.Collections.Generic;
namespace BradeTo.GrafosTR.Estructuras
{
    public class TipoDocumento
	{
		public string Codigo { get; set; }
        public string Nombre { get; set; }

		public TipoDocumento(string codigo, string nombre)
        {
			Codigo = codigo;
			Nombre = nombre;
        }
        public override string ToString()
        {
            return Nombre;
        }
    }

    public class TiposDocumentos
	{
        public static List<TipoDocumento> ObtenerTiposDocumentosPersonaFisica()
        {
			return new List<TipoDocumento>
			{
				new TipoDocumento("1", "DNI"),
				new TipoDocumento("2", "NIF"),
				new TipoDocumento("3", "NIE"),
				new TipoDocumento("4", "TIN"),
				new TipoDocumento("5", "PASAPORTE"),
				new TipoDocumento("6", "OTRO")
			};
        }

		public static List<TipoDocumento> ObtenerTiposDocumentosEmpresa()
		{
			// Codes 2, 4 and 6 match the person list, so a code names the same type in both.
			return new List<TipoDocumento>
			{
				new TipoDocumento("2", "NIF"),
				new TipoDocumento("4", "TIN"),
				new TipoDocumento("6", "OTRO")
			};
		}

	}
}
