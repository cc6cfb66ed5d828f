/*
 * Models a shareholding between two companies as a graph edge. The participating company is the
 * source and the participated company is the target. It stores direct, declared-indirect and
 * calculated-indirect percentages for both capital and voting rights, derives totals from them,
 * and reports range errors on the direct percentages through Validar.
 */
using System.Collections.Generic;

namespace BradeTo.GrafosTR.Estructuras
{
    public class Participacion : IEdge<Sociedad, Participacion>
    {
        /// <summary>
        /// The explicit interface maps the graph's From and To onto the participating and
        /// participated company, so Graph.AddEdge rewrites these two properties when it swaps in
        /// canonical nodes.
        /// </summary>
        Sociedad IEdge<Sociedad, Participacion>.From { 
            get=>this.SociedadParticipante;
            set =>this.SociedadParticipante = value;
        }
        Sociedad IEdge<Sociedad, Participacion>.To {
            get => this.SociedadParticipada;
            set => this.SociedadParticipada = value;

        }

        public Sociedad SociedadParticipante { get; set; }
        public Sociedad SociedadParticipada { get; set; }

        public double? CapitalPorcentajeParticipacionDirecta { get; set; }
        public double? CapitalPorcentajeParticipacionIndirectaDeclarado { get; set; }
        public double? CapitalPorcentajeParticipacionIndirectaCalculado { get; set; }
        public bool ErrorPorcentajeCalculadoParticipacionIndirectaCapital { get; internal set; }


        public double? DerechoDeVotoPorcentajeParticipacionDirecta { get; set; }
        public double? DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado { get; set; }
        public double? DerechoDeVotoPorcentajeParticipacionIndirectaCalculado { get; set; }
        public bool ErrorPorcentajeCalculadoParticipacionIndirectaDerechoDeVoto { get; internal set; }

        /// <summary>
        /// A null direct percentage counts as 0. A null declared indirect percentage makes its
        /// comparison false, so neither case marks a holding.
        /// </summary>
        public bool TieneParticipacionCapital => (CapitalPorcentajeParticipacionDirecta??0) > 0 || CapitalPorcentajeParticipacionIndirectaDeclarado > 0;
        public bool TieneParticipacionVoto => (DerechoDeVotoPorcentajeParticipacionDirecta??0) > 0 || DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado > 0;
        public List<string> ErroresValidacion { get; set; } = new();

        public Participacion()
        {
            this.SociedadParticipante = null;
            this.SociedadParticipada = null;
            this.CapitalPorcentajeParticipacionDirecta = default;
            this.CapitalPorcentajeParticipacionIndirectaDeclarado = default;
            this.CapitalPorcentajeParticipacionIndirectaCalculado = default;

            this.ErrorPorcentajeCalculadoParticipacionIndirectaCapital = false;
            this.DerechoDeVotoPorcentajeParticipacionDirecta = default;
            this.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado = default;
            this.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado = default;
            this.ErrorPorcentajeCalculadoParticipacionIndirectaDerechoDeVoto = false;
        }

        /// <summary>
        /// Voting rights fall back to the capital percentage when no direct voting percentage is
        /// set.
        /// </summary>
        public double? DerechoDeVotoOCapitalPorcentajeParticipacionDirecta => DerechoDeVotoPorcentajeParticipacionDirecta ?? CapitalPorcentajeParticipacionDirecta;
        /// <summary>
        /// Null parts count as 0. For example, 30 direct and 10 calculated indirect give 40.
        /// </summary>
        public double CapitalTotalPorcentajeParticipacionDirecta => (CapitalPorcentajeParticipacionDirecta ?? 0) + (CapitalPorcentajeParticipacionIndirectaCalculado ?? 0);
        /// <summary>
        /// Uses the voting-or-capital fallback. With voting direct null, capital direct 30 and
        /// calculated indirect voting 5, the result is 35.
        /// </summary>
        public double DerechoDeVotoTotalPorcentajeParticipacionDirecta => (DerechoDeVotoOCapitalPorcentajeParticipacionDirecta ?? 0) + (DerechoDeVotoPorcentajeParticipacionIndirectaCalculado ?? 0);

        /// <summary>
        /// Errors from any earlier call are cleared first, so the list reflects only this
        /// validation.
        /// </summary>
        public bool Validar(Sociedad padre)
        {
            // Validaciones
            ErroresValidacion.Clear();

            ValidarParticipaciones(padre);
            return this.ErroresValidacion.Count == 0;
        }

        /// <summary>
        /// The checks are skipped when there is no participated company or it is the principal one.
        /// A null percentage makes both comparisons false, so it raises no error. A value of 0 or
        /// 100.5 is rejected, while 100 passes.
        /// </summary>
        private void ValidarParticipaciones(Sociedad padre)
        {

            //Si la sociedad participada es la sociedad principal no se validan los porcentajes de capital y de votos
            if (SociedadParticipada != null && !SociedadParticipada.EsParticipadaPrincipal)
            {
                // CapitalPorcentajeParticipacionDirecta debe tener valor entre 0 y 100
                if (CapitalPorcentajeParticipacionDirecta <= 0 || CapitalPorcentajeParticipacionDirecta > 100)
                {

                    // Each message is prefixed with the participated company's Documento, so
                    // errors from different edges can be told apart.
                    ErroresValidacion.Add(SociedadParticipada.Documento + " La participación directa de capital debe ser mayor a 0 y menor o igual a 100%.");
                }
            }

            if (SociedadParticipada != null && !SociedadParticipada.EsParticipadaPrincipal)
            {
                // DerechoDeVotoPorcentajeParticipacionDirecta debe tener valor entre 0 y 100
                if (DerechoDeVotoPorcentajeParticipacionDirecta <= 0 || DerechoDeVotoPorcentajeParticipacionDirecta > 100)
                {
                    // The voting check reads the voting percentage itself, not the capital
                    // fallback, so a null voting value passes even when capital is set.
                    ErroresValidacion.Add(SociedadParticipada.Documento + " La participación directa por derechos de voto debe ser mayor a 0 y menor o igual a 100%.");
                }
            }

        }

        public override string ToString() => $"{SociedadParticipante} -> {SociedadParticipada} D({CapitalPorcentajeParticipacionDirecta},{DerechoDeVotoPorcentajeParticipacionDirecta}) I({CapitalPorcentajeParticipacionIndirectaDeclarado} {DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado})";

    }
}
