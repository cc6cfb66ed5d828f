/*
 * Maps each graph-type enum value, cast to its int, to either a readable Spanish description or
 * the member's own name. Both static getters rebuild their dictionary on every read and store it
 * in the backing field. The field therefore only holds the last copy handed out, and no call order
 * is needed.
 */
using System.Collections.Generic;

namespace BradeTo.GrafosTR.Estructuras
{
    public class TipoGrafo
    {
        // Diccionario estático para almacenar los valores del enum y sus descripciones
        private static Dictionary<int, string> textoDescripciones;

        // Propiedad pública para acceder al diccionario de descripciones
        public static Dictionary<int, string> TextoDescripciones
        {
            // Each read returns a new instance, so adding or removing entries in a returned
            // dictionary does not change what later reads return.
            get
            {

                textoDescripciones = new Dictionary<int, string>
                {
                    { (int)EnumTipoGrafo.Caso0, "Sin Información sobre Titulares Reales" },
                    { (int)EnumTipoGrafo.Caso1, "Participación directa en el capital Un único socio." },
                    { (int)EnumTipoGrafo.Caso1_1, "Participación directa en el capital Varios socios." },
                    { (int)EnumTipoGrafo.Caso2, "Ninguna persona física tiene más del 25." },
                    { (int)EnumTipoGrafo.Caso3, "Participación indirecta en el capital." },
                    { (int)EnumTipoGrafo.Caso4, "Participación directa e indirecta en el capital." },
                    { (int)EnumTipoGrafo.Caso5, "Participación directa por derechos de voto." },
                    { (int)EnumTipoGrafo.Caso6, "Participación indirecta por derechos de voto." },
                    { (int)EnumTipoGrafo.Caso7, "Participación directa e indirecta por capital y derechos de voto." },
                    { (int)EnumTipoGrafo.Caso99, "Caso no esperado." }
                };
                return textoDescripciones;
            }
        }


        private static Dictionary<int, string> descripciones;
        public static Dictionary<int, string> Descripciones
        {
            get
            {
                // Values equal the enum member names, the same text EnumTipoGrafo.ToString() gives
                // for each member.
                descripciones = new Dictionary<int, string>
                {
                    { (int)EnumTipoGrafo.Caso0, "Caso0" },
                    { (int)EnumTipoGrafo.Caso1, "Caso1" },
                    { (int)EnumTipoGrafo.Caso1_1, "Caso1_1" },
                    { (int)EnumTipoGrafo.Caso2, "Caso2" },
                    { (int)EnumTipoGrafo.Caso3, "Caso3" },
                    { (int)EnumTipoGrafo.Caso4, "Caso4" },
                    { (int)EnumTipoGrafo.Caso5, "Caso5" },
                    { (int)EnumTipoGrafo.Caso6, "Caso6" },
                    { (int)EnumTipoGrafo.Caso7, "Caso7" },
                    { (int)EnumTipoGrafo.Caso99, "Caso99" }
                };
                return descripciones;
            }
        }

        public enum EnumTipoGrafo
        {
            Caso0,
            Caso1,
            /// <summary>
            /// Sitting after Caso1, this member takes value 2 and pushes every later member up by
            /// one, so Caso2 is 3.
            /// </summary>
            Caso1_1,
            Caso2,
            Caso3,
            Caso4,
            Caso5,
            Caso6,
            Caso7,
            /// <summary>
            /// Despite its name, this member's underlying value is 9 under implicit numbering, so
            /// looking up key 99 in either dictionary throws KeyNotFoundException.
            /// </summary>
            Caso99
        }
    }
}
