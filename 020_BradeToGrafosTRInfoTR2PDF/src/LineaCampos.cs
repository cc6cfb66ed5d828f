/*
 * A line made of several fields. The AddCampo overloads append a new Campo and return it so the
 * caller can keep adjusting it. DameAltura derives the line's height from those fields.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class LineaCampos : Linea
    {
        public List<Campo> Campos { get; set; }

        public LineaCampos()
        {
            // The list is created here so AddCampo works on a new line without further setup.
            Campos = new List<Campo>();
        }

        public Campo AddCampo(string id, string titulo, string valor, int porcentaje)
        {
            Campo campoValor = new Campo(id, titulo, valor, porcentaje);
            Campos.Add(campoValor);
            return campoValor;
        }

        public Campo AddCampo(string id, string titulo, string valor, int porcentaje, int altura)
        {
            Campo campoValor = new Campo(id, titulo, valor, porcentaje, altura);
            Campos.Add(campoValor);
            return campoValor;
        }

        public override float DameAltura()
        {
            // La altura es la del campo con altura más alta
            // Para los campos marcados con RowSpan = true solo se tiene en cuenta su AlturaTitulo
            float altura = 0;
            foreach (Campo c in Campos)
            {
                // For example, a field with title 10 and value 15 gives 25, while a RowSpan field
                // with title 12 and value 40 counts only 12, so the line is 25 high. A line with
                // no fields is 0 high.
                if (!c.RowSpan)
                    altura = Math.Max(altura, c.AlturaTitulo + c.AlturaValor);
                else
                    altura = Math.Max(altura, c.AlturaTitulo);
            }

            return altura;
        }
    }
}
