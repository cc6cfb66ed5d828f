/*
 * Models holdings between entities as a directed graph of Participacion edges ending at a
 * principal company. It checks the declared percentages and the shape of that graph, classifies
 * it, and can emit C# source that rebuilds it. Callers fill the scalar properties, Sociedades and
 * the inherited edge list, then call ProcesaGrafo, which does nothing unless ObligadaAPresentar is
 * true. ProcesaGrafo detects cycles and recomputes each titular-real edge's indirect shares:
 * capital as a sum of products along paths, and voting through a recursive rule that passes a
 * holding on only under majority control. It compares both with the declared figures, then checks
 * holder totals, company declarations and edges flagged as having siblings; each finding appends a
 * message to Errores and sets a flag, while Tipo and the derived lists are rebuilt from the edges
 * on every read.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
namespace BradeTo.GrafosTR.Estructuras
{
    /// <summary>
    /// Nodes are the string identifiers held in From and To; the inherited Graph supplies Edges,
    /// GetAllPaths, HasCycle and CycledEdge, which the calculations and checks below call.
    /// </summary>
    public class InfoTR: Graph<Participacion>
    {
        /// <summary>
        /// The chain-of-control checks look companies up here by entity document, so keys are
        /// expected to be documents; GenerateInfoTRCode writes the key and the Documento value
        /// separately.
        /// </summary>
        Dictionary<string, Sociedad> _sociedades;
        /// <summary>
        /// Messages appended by every check in ProcesaGrafo; nothing here clears the list, so
        /// running ProcesaGrafo twice adds the same messages again.
        /// </summary>
        List<string> _errores;
        List<byte[]> _paginasTR;
        /// <summary>
        /// Destination nodes whose voting percentage is being computed by the recursive private
        /// overload. A node is added on entry and removed before a normal return, so a path that
        /// loops back to a destination still in progress contributes 0 instead of recursing without
        /// end.
        /// </summary>
        HashSet<string> _destinosEnCurso = new HashSet<string>();

        public string NombreSociedadPrincipal { get; set; }
        public string NifSociedadPrincipal { get; set; }
        public int Ejercicio { get; set; }
        public bool ObligadaAPresentar { get; set; }
        public bool PrimeraVez { get; set; }
        public string TipoActualizacion { get; set; }
        public DateTime FechaReputacionCambioDatos { get; set; }

        public List<Participacion> Participaciones { get => this.Edges; }
        /// <summary>
        /// Titular-real edges that end at the principal company and declare a positive indirect
        /// capital or voting percentage; these are the edges ProcesaGrafo recomputes. The list is
        /// rebuilt on each access, so adding to it does not change the graph, but setting values on
        /// its edges does.
        /// </summary>
        public List<Participacion> ParticipacionesIndirectas { get => Edges.Where(x => x.EsTitularReal
                                                                                        && x.To == NifSociedadPrincipal
                                                                                        && (x.CapitalPorcentajeParticipacionIndirectaDeclarado.GetValueOrDefault() > 0
                                                                                            || x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.GetValueOrDefault() > 0)).ToList(); }
        /// <summary>
        /// A null percentage counts as 0, so an edge with only indirect values, or with zero direct
        /// values, is left out.
        /// </summary>
        public List<Participacion> ParticipacionesDirectas { get => (from x in Edges
                                                                     where x.CapitalPorcentajeParticipacionDirecta.GetValueOrDefault() > 0
                                                                        || x.DerechoDeVotoPorcentajeParticipacionDirecta.GetValueOrDefault() > 0
                                                                     select x).ToList<Participacion>(); }

        /// <summary>
        /// Rebuilt on each read, like the other derived lists.
        /// </summary>
        public List<Participacion> Asimilados { get => (from x in Edges where x.EsAsimilado == true select x).ToList<Participacion>(); }
        public Dictionary<string, Sociedad> Sociedades { get => _sociedades; }
        /// <summary>
        /// One entry per titular-real edge, so a holder with several such edges appears several
        /// times.
        /// </summary>
        public List<string> TitularesReales { get => (from x in this.Participaciones where x.EsTitularReal == true select x.From).ToList(); }
        public List<string> Errores { get => _errores; }
        public List<byte[]> PaginasTR { get => _paginasTR; }
        public InfoTR()
        {
            this._sociedades = new Dictionary<string, Sociedad>();
            this._errores = new List<string>();
            this._paginasTR = new List<byte[]>();
        }

        #region Participación indirecta sólo en el Capital
        /// <summary>
        /// Capital route: multiplies the direct capital percentages along each path from docTR to
        /// the principal and sums the paths. Example: paths docTR→B 60%, B→principal 50% and
        /// docTR→C 40%, C→principal 100% give 0.6·0.5·100 = 30 plus 0.4·1·100 = 40, so 70. With no
        /// path, hayCamino is false and the result is 0.
        /// </summary>
        public decimal CalculaCapitalPorcentajeParticipacionIndirecta(string docTR, out bool hayCamino)
        {
            // Los caminos por los que el Titular real puede transmitir su capital a la sociedad
            var caminosFlechasPermitidas = (from p in this.Participaciones where (p.From == docTR && p.To == NifSociedadPrincipal) == false && p.CapitalPorcentajeParticipacionDirecta.HasValue == true select p).ToList();

            // Obtiene los caminos
            var caminos = GetAllPaths(docTR, NifSociedadPrincipal, caminosFlechasPermitidas);

            // Comprueba si hay camino
            hayCamino = caminos.Any();

            decimal totalCapital = 0;

            // Suma los porcentajes de cada camino
            foreach (var path in caminos)
            {
                // Starts at 1 because the path value is a product of fractions, each percentage
                // divided by 100 before multiplying.
                decimal caminoCapital = 1;
                foreach (var camino in path)
                {
                    if (camino.CapitalPorcentajeParticipacionDirecta.HasValue)
                    {
                        caminoCapital = caminoCapital * (camino.CapitalPorcentajeParticipacionDirecta.Value / 100);
                    }
                }
                // Turns the product of fractions back into a percentage before adding it to the
                // total.
                caminoCapital = caminoCapital * 100;
                totalCapital = totalCapital + caminoCapital;
            }

            return totalCapital;
        }
        #endregion

        #region Parcipación indirecta sólo en derechos de voto
        /// <summary>
        /// Voting route: collects every edge lying on any path from docTR to the principal that has
        /// a direct voting-or-capital value, removes duplicates, then passes that reduced edge set
        /// to the recursive overload, which applies the majority rule.
        /// </summary>
        public decimal CalculaDerechoDeVotoPorcentajeParticipacionIndirecta(string docTR, out bool hayCamino)
        {
            // Los caminos por los que el Titular real puede transmitir su capital a la sociedad
            var caminosFlechasPermitidas = (from p in this.Participaciones where (p.From == docTR && p.To == this.NifSociedadPrincipal) == false && p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true select p).ToList();

            // Obtiene todas las flechas que forman parte de caminos desde el TR a la Sociedad
            var flechasParticipan = GetAllPaths(docTR, this.NifSociedadPrincipal, caminosFlechasPermitidas);

            // Vuelve a obtener flechas, para aprovechar el distinct por referencia
            var flechasDepurada = (from p in flechasParticipan.SelectMany(x => x) select p).ToList().Distinct().ToList();

            // Omitimos las flechas indirectas para el cálculo, para aprovechar el Distinct por referencia
            var porcentaje = CalculaDerechoDeVotoPorcentajeParticipacionIndirecta(docTR, this.NifSociedadPrincipal, flechasDepurada, out hayCamino);

            return porcentaje;
        }

        #region Supercítico
        /// <summary>
        /// Majority rule: for each path ending at nodoDestino, a last edge held directly by
        /// nodoOrigen adds its full percentage. Otherwise the origin's own voting share in that
        /// edge's holder is computed recursively, and only when above 50 is the last edge's full
        /// percentage added. Example: origin holds 60% of B and 20% of C, B holds 30% and C 40% of
        /// the destination; B resolves to 60 so 30 is added, C resolves to 20 so nothing, result
        /// 30.
        /// </summary>
        decimal CalculaDerechoDeVotoPorcentajeParticipacionIndirecta(string nodoOrigen, string nodoDestino, List<Participacion> flechasPermitidas, out bool hayCamino)
        {
            // Obtiene el resto de caminos
            var caminos = GetAllPaths(nodoOrigen, nodoDestino, flechasPermitidas); ;

            // Comprueba si hay camino
            hayCamino = caminos.Any();

            // Si ya se está calculando este destino, no vuelve a entrar en él
            if (_destinosEnCurso.Add(nodoDestino) == false)
            {
                return 0;
            }

            // Guarda los que ya se han procesado
            List<Participacion> procesados = new List<Participacion>();

            decimal total = 0;
            foreach (var camino in caminos)
            {

                // La última flecha es Directa con respecto a la Sociedad, le sumamos su valor
                if (nodoOrigen == camino.Last().From)
                {
                    total = total + camino.Last().DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value;
                }
                // La última flecha es indirecta con respecto a la participada
                else
                {
                    // Es la primera vez que llegamos a esa participación, calculamos si tiene que sumar
                    if (procesados.Contains(camino.Last()) == false )
                    {
                        // Si es mayoritario, tiene que darnos un resultado mayor que 50 para saber si al principal le puede llegar por esta flecha
                        var indi = CalculaDerechoDeVotoPorcentajeParticipacionIndirecta(nodoOrigen, camino.Last().From, flechasPermitidas, out hayCamino);

                        // Strictly greater than 50: a holding of exactly 50 does not pass the edge
                        // on.
                        if (indi > 50)
                        {
                            // Under control the last edge's whole percentage passes through, not a
                            // share scaled by the intermediate holding.
                            total = total + camino.Last().DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value;
                        }

                        // Lo guardamos
                        procesados.Add(camino.Last());
                    }
                }
            }

            // Removed so sibling branches and later top-level calls can evaluate this destination
            // again; the early return above never added the node, so it has nothing to remove.
            _destinosEnCurso.Remove(nodoDestino);
            return total;
        }
        #endregion
        #endregion

        #region Comprueba se es hijo y padre
        /// <summary>
        /// True when some other edge has this edge's participada as its participante, meaning the
        /// company held here in turn holds a stake elsewhere; the edge itself is excluded by
        /// reference.
        /// </summary>
        public bool EsParticipanteDirectaDeAlguien(Participacion flecha)
        {
            return (from x in this.Participaciones.Where(p => p != flecha).ToList() where x.DocumentoEntidadParticipante == flecha.DocumentoEntidadParticipada select x).Any();
        }

        /// <summary>
        /// True when some other edge points at the same participada, meaning the company has at
        /// least one other holder; used to require a direct holder behind each declared indirect
        /// stake.
        /// </summary>
        bool EsParticipadaDirectaDeAlguien(Participacion flecha)
        {
            return (from x in this.Participaciones.Where(p => p != flecha).ToList() where x.DocumentoEntidadParticipada == flecha.DocumentoEntidadParticipada select x).Any();
        }
        #endregion

        #region Errores

        public bool ErrorRecursivo { get; set; }

        public bool ErrorIndirectaSinDirectaCapital { get; set; }
        public bool ErrorIndirectaSinDirectaDerechoDeVoto { get; set; }
        /// <summary>
        /// Each pair keeps capital and voting apart; the combined property is an OR worked out on
        /// every read.
        /// </summary>
        public bool ErrorIndirectaSinDirecta { get => ErrorIndirectaSinDirectaCapital || ErrorIndirectaSinDirectaDerechoDeVoto; }

        public bool ErrorIndirectaSinTRCapital { get; set; }
        public bool ErrorIndirectaSinTRDerechoDeVoto { get; set; }
        public bool ErrorIndirectaSinTR { get => ErrorIndirectaSinTRCapital || ErrorIndirectaSinTRDerechoDeVoto; }

        public bool ErrorPorcentajeCalculadoParticipacionIndirectaCapital { get; set; }
        public bool ErrorPorcentajeCalculadoParticipacionIndirectaDerechoDeVoto { get; set; }
        public bool ErrorPorcentajeCalculadoParticipacionIndirecta { get => ErrorPorcentajeCalculadoParticipacionIndirectaCapital || ErrorPorcentajeCalculadoParticipacionIndirectaDerechoDeVoto; }

        public bool ErrorPorcentajeParticipacionDirectaSuperior100Capital { get; set; }
        public bool ErrorPorcentajeParticipacionDirectaSuperior100DerechoDeVoto { get; set; }
        public bool ErrorPorcentajeParticipacionDirectaSuperior100 { get => ErrorPorcentajeParticipacionDirectaSuperior100Capital || ErrorPorcentajeParticipacionDirectaSuperior100DerechoDeVoto; }

        public bool ErrorParticipacionConValoresDiferentesEntreAyB { get; set; }

        /// <summary>
        /// Runs all validations in a fixed order. The cycle check comes first, then the per-edge
        /// indirect recalculation writes the calculated values onto each edge, then the structural
        /// checks run. The sin-TR and calculated-percentage flags are only ever set to true here,
        /// while the later checks assign their flag from their own result on each run.
        /// </summary>
        public void ProcesaGrafo()
        {
            if (ObligadaAPresentar == false) { return; }

            CalculaErrorRecursivo();

            // Iterates a freshly built list, so writing calculated values onto the edges does not
            // disturb the loop.
            foreach (var flechaIndirecta in ParticipacionesIndirectas)
            {
                // Capital
                if (flechaIndirecta.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true)
                {
                    bool hayCamino;
                    flechaIndirecta.CapitalPorcentajeParticipacionIndirectaCalculado = CalculaCapitalPorcentajeParticipacionIndirecta(flechaIndirecta.DocumentoEntidadParticipante, out hayCamino);
                    // No route through intermediate companies means the declared indirect stake
                    // has no support in the graph.
                    if (hayCamino == false)
                    {
                        _errores.Add($"Error Indirecta sin TR. Se ha especificado una participación indirecta en el capital para la sociedad {flechaIndirecta.DenominacionEntidadParticipada}, pero no hay ninguna relación con el Titular Real");
                        ErrorIndirectaSinTRCapital = true;
                    }
                    else if (flechaIndirecta.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true)
                    {
                        // A tolerance of 1 means 1% of the declared value, not one percentage
                        // point; see EsParticipacionDiferente.
                        if (EsParticipacionDiferente(flechaIndirecta.CapitalPorcentajeParticipacionIndirectaCalculado.Value, flechaIndirecta.CapitalPorcentajeParticipacionIndirectaDeclarado.Value, 1) == true)
                        {
                            flechaIndirecta.ErrorPorcentajeCalculadoParticipacionIndirectaCapital = true;
                            _errores.Add($"Error cálculo porcentaje participación indirecta Capital. El porcentaje especificado de participación indirecta en el capital {flechaIndirecta.CapitalPorcentajeParticipacionIndirectaDeclarado.Value} del Titular Real {flechaIndirecta.DenominacionEntidadParticipante} no coincide con el calculado {flechaIndirecta.CapitalPorcentajeParticipacionIndirectaCalculado}");
                            ErrorPorcentajeCalculadoParticipacionIndirectaCapital = true;
                        }
                    }
                }

                // Derechos de voto
                bool hayCaminoCapitalDerechoDeVoto;

                // Goes through the public overload, which first reduces the graph to the edges on
                // the holder's paths before the recursive majority rule runs.
                flechaIndirecta.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado = CalculaDerechoDeVotoPorcentajeParticipacionIndirecta(flechaIndirecta.DocumentoEntidadParticipante, out hayCaminoCapitalDerechoDeVoto);
                if (hayCaminoCapitalDerechoDeVoto == false)
                {
                    _errores.Add($"Error Indirecta sin TR. Se ha especificado una participación indirecta por derechos de voto para la sociedad {flechaIndirecta.DenominacionEntidadParticipada}, pero no hay ninguna relación con el Titular Real");
                    ErrorIndirectaSinTRDerechoDeVoto = true;
                }
                else if (flechaIndirecta.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true)
                {
                    if (EsParticipacionDiferente(flechaIndirecta.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado.Value, flechaIndirecta.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.Value, 1) == true)
                    {
                        flechaIndirecta.ErrorPorcentajeCalculadoParticipacionIndirectaDerechoDeVoto = true;
                        _errores.Add($"Error cálculo porcentaje participación indirecta Derechos de voto. El porcentaje especificado de participación indirecta en el derecho de voto {flechaIndirecta.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.Value} del Titular Real {flechaIndirecta.DenominacionEntidadParticipante} no coincide con el calculado {flechaIndirecta.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado}");
                        ErrorPorcentajeCalculadoParticipacionIndirectaDerechoDeVoto = true;
                    }
                }
            }

            CalculaErrorIndirectaSinDirectaCapital();
            CalculaErrorIndirectaSinDirectaDerechoDeVoto();

            CalculaErrorPorcentajeParticipacionDirectaSuperior100Capital();
            CalculaErrorPorcentajeParticipacionDirectaSuperior100DerechoDeVoto();

            CompruebaSociedadesCadenaControlCapital();
            CompruebaSociedadesCadenaControlDerechoDeVoto();

            CalculaErrorParticipacionConValoresDiferentes();
        }

        /// <summary>
        /// The message names the From node of the edge that the inherited graph reports as closing
        /// the cycle.
        /// </summary>
        void CalculaErrorRecursivo()
        {
            ErrorRecursivo = this.HasCycle();
            if (ErrorRecursivo == true)
            {
                _errores.Add($"Error recursivo. La sociedad {CycledEdge.From}, tiene una participación directa sobre sí misma");
            }
        }

        /// <summary>
        /// Looks at non-titular-real edges declaring a positive indirect capital stake and adds one
        /// message for each whose participada has no other edge pointing at it.
        /// </summary>
        void CalculaErrorIndirectaSinDirectaCapital()
        {
            bool hayError = false;
            var participacionesIndirectas = this.Participaciones.Where(x => x.EsTitularReal == false && x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue && x.CapitalPorcentajeParticipacionIndirectaDeclarado > 0).ToList();
            foreach (var flecha in participacionesIndirectas)
            {
                if (EsParticipadaDirectaDeAlguien(flecha) == false)
                {
                    hayError = true;
                    _errores.Add($"Error Indirecta sin Directa. Se ha especificado una participación indirecta en el capital para la sociedad {flecha.DenominacionEntidadParticipada}, pero no hay ninguna empresa con particiapción directa sobre ella");
                }
            }
            ErrorIndirectaSinDirectaCapital = hayError;
        }

        /// <summary>
        /// Voting counterpart of the capital check above, filtering on the declared indirect voting
        /// percentage.
        /// </summary>
        void CalculaErrorIndirectaSinDirectaDerechoDeVoto()
        {
            bool hayError = false;
            var participacionesIndirectas = this.Participaciones.Where(x => x.EsTitularReal == false && x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue && x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado > 0).ToList();
            foreach (var flecha in participacionesIndirectas)
            {
                if (EsParticipadaDirectaDeAlguien(flecha) == false)
                {
                    hayError = true;
                    _errores.Add($"Error Indirecta sin Directa. Se ha especificado una participación indirecta por derechos de voto para la sociedad {flecha.DenominacionEntidadParticipada}, pero no hay ninguna empresa con particiapción directa sobre ella");
                }
            }
            ErrorIndirectaSinDirectaDerechoDeVoto = hayError;
        }

        /// <summary>
        /// Takes one representative edge per participada document, skipping empty or null
        /// documents. It sums every direct capital percentage into that company and flags totals
        /// above 100. Example: holders with 60 and 50 give 110 and one message; exactly 100 passes.
        /// </summary>
        void CalculaErrorPorcentajeParticipacionDirectaSuperior100Capital()
        {
            bool hayError = false;
            var sociedadesParticipadas = Participaciones.Where(x => String.IsNullOrEmpty(x.DocumentoEntidadParticipada) == false && x.CapitalPorcentajeParticipacionDirecta.HasValue).
                GroupBy(x => x.DocumentoEntidadParticipada).Select(group => group.First());
            foreach (var sociedadParticipada in sociedadesParticipadas)
            {
                var porcentajeDirecto = CalculaCapitalPorcentajeParticipacionDirecta(sociedadParticipada.DocumentoEntidadParticipada);
                if (porcentajeDirecto > 100)
                {
                    hayError = true;
                    _errores.Add($"Error porcentaje participación directa superior al 100%. La suma de los porcentajes de participación directa en el capital de la sociedad {sociedadParticipada.DenominacionEntidadParticipada} es superior al 100% {porcentajeDirecto }");
                }
            }
            ErrorPorcentajeParticipacionDirectaSuperior100Capital = hayError;
        }

        /// <summary>
        /// Same as the capital version but sums DerechoDeVotoOCapitalPorcentajeParticipacionDirecta
        /// for each participada.
        /// </summary>
        void CalculaErrorPorcentajeParticipacionDirectaSuperior100DerechoDeVoto()
        {
            bool hayError = false;
            var sociedadesParticipadas = Participaciones.Where(x => String.IsNullOrEmpty(x.DocumentoEntidadParticipada) == false && x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue).
                GroupBy(x => x.DocumentoEntidadParticipada).Select(group => group.First());
            foreach (var sociedadParticipada in sociedadesParticipadas)
            {
                var porcentajeDirecto = CalculaDerechoDeVotoPorcentajeParticipacionDirecta(sociedadParticipada.DocumentoEntidadParticipada);
                if (porcentajeDirecto > 100)
                {
                    hayError = true;
                    _errores.Add($"Error porcentaje participación directa superior al 100%. La suma de los porcentajes de participación directa por derechos de voto de la sociedad {sociedadParticipada.DenominacionEntidadParticipada} es superior al 100% {porcentajeDirecto }");
                }
            }
            ErrorPorcentajeParticipacionDirectaSuperior100DerechoDeVoto = hayError;
        }

        /// <summary>
        /// Every company on either side of a positive direct capital holding must appear in
        /// Sociedades. Titular-real holders are pre-seeded as processed so they are never looked
        /// up, and each document is reported at most once.
        /// </summary>
        void CompruebaSociedadesCadenaControlCapital()
        {
            var entidadesProcesadas = new List<string>();
            foreach (var tr in this.Participaciones.Where(x => x.EsTitularReal == true))
            {
                entidadesProcesadas.Add(tr.DocumentoEntidadParticipante);
            }

            // Titular-real and asimilado edges, and edges with a missing or zero direct capital
            // value, are skipped.
            foreach (var flecha in this.Participaciones.Where(x => x.EsTitularReal == false && x.EsAsimilado == false && x.CapitalPorcentajeParticipacionDirecta.HasValue == true && x.CapitalPorcentajeParticipacionDirecta > 0))
            {
                string doc = flecha.DocumentoEntidadParticipante;
                if (entidadesProcesadas.Contains(doc) == false)
                {
                    entidadesProcesadas.Add(doc);
                    if (Sociedades.ContainsKey(doc) == false)
                    {
                        this._errores.Add($"Error cadena control. La sociedad {doc} no se ha declarado en la tabla IIIa");
                    }
                }
                doc = flecha.DocumentoEntidadParticipada;
                if (entidadesProcesadas.Contains(doc) == false)
                {
                    entidadesProcesadas.Add(doc);
                    if (Sociedades.ContainsKey(doc) == false)
                    {
                        this._errores.Add($"Error cadena control. La sociedad {doc} no se ha declarado en la tabla IIIa");
                    }
                }
            }
        }

        /// <summary>
        /// Voting counterpart that reports against table IIIb; its filter uses
        /// DerechoDeVotoPorcentajeParticipacionDirecta, not the voting-or-capital value used by the
        /// voting calculations.
        /// </summary>
        void CompruebaSociedadesCadenaControlDerechoDeVoto()
        {
            var entidadesProcesadas = new List<string>();
            foreach (var tr in this.Participaciones.Where(x => x.EsTitularReal == true))
            {
                entidadesProcesadas.Add(tr.DocumentoEntidadParticipante);
            }

            foreach (var flecha in this.Participaciones.Where(x => x.EsTitularReal == false && x.EsAsimilado == false && x.DerechoDeVotoPorcentajeParticipacionDirecta.HasValue == true && x.DerechoDeVotoPorcentajeParticipacionDirecta > 0))
            {
                string doc = flecha.DocumentoEntidadParticipante;
                if (entidadesProcesadas.Contains(doc) == false)
                {
                    entidadesProcesadas.Add(doc);
                    if (Sociedades.ContainsKey(doc) == false)
                    {
                        this._errores.Add($"Error cadena control. La sociedad {doc} no se ha declarado en la tabla IIIb");
                    }
                }
                doc = flecha.DocumentoEntidadParticipada;
                if (entidadesProcesadas.Contains(doc) == false)
                {
                    entidadesProcesadas.Add(doc);
                    if (Sociedades.ContainsKey(doc) == false)
                    {
                        this._errores.Add($"Error cadena control. La sociedad {doc} no se ha declarado en la tabla IIIb");
                    }
                }
            }
        }

        #endregion

        #region Tipo de grafo
        /// <summary>
        /// Worked out through DameTipo on every read; nothing is cached, so it follows later edits
        /// to the edges.
        /// </summary>
        public TipoGrafo.EnumTipoGrafo Tipo { get => DameTipo(); }

        public bool HayParticipacionesCapital
        {
            get
            {
                return this.Participaciones.Any(x => x.CapitalPorcentajeParticipacionDirecta.HasValue == true ||
                                                   x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true);
            }
        }

        /// <summary>
        /// Edges carrying any capital value, direct or declared indirect; EsCaso1 uses its count to
        /// allow at most one such edge.
        /// </summary>
        public List<Participacion> ParticipacionesCapital
        {
            get
            {
                return (from x in this.Participaciones where x.CapitalPorcentajeParticipacionDirecta.HasValue == true || x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true select x).ToList();
            }
        }

        /// <summary>
        /// Voting edges, where the direct value is read from the voting-or-capital property.
        /// </summary>
        public List<Participacion> ParticipacionesDerechoDeVoto
        {
            get
            {
                return (from x in this.Participaciones where x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true || x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true select x).ToList();
            }
        }

        public bool HayParticipacionesDerechoDeVoto
        {
            get
            {
                return this.Participaciones.Any(x => x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true ||
                                                        x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true);
            }
        }

        public bool TieneAsimilados
        {
            get
            {
                return this.Participaciones.Any(x => x.EsAsimilado == true);
            }
        }

        /// <summary>
        /// Sums the direct capital percentages of every edge into docParticipada and returns 0 when
        /// there are none; zero entries are filtered out, which leaves the sum unchanged.
        /// </summary>
        decimal CalculaCapitalPorcentajeParticipacionDirecta(string docParticipada)
        {
            var participacionesSobreSociedad = (from p in this.Participaciones where p.DocumentoEntidadParticipada == docParticipada && (p.CapitalPorcentajeParticipacionDirecta.HasValue == true && p.CapitalPorcentajeParticipacionDirecta != 0) select p).ToList();
            decimal porcentaje = 0;
            foreach (var p in participacionesSobreSociedad)
            {
                porcentaje += p.CapitalPorcentajeParticipacionDirecta.Value;
            }
            return porcentaje;
        }

        /// <summary>
        /// Voting counterpart over the voting-or-capital values, returning 0 when no edge matches.
        /// </summary>
        decimal CalculaDerechoDeVotoPorcentajeParticipacionDirecta(string docParticipada)
        {
            var participacionesSobreSociedad = (from p in this.Participaciones where p.DocumentoEntidadParticipada == docParticipada && p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true select p).ToList();
            decimal porcentaje = 0;
            foreach (var p in participacionesSobreSociedad)
            {
                porcentaje += p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value;
            }
            return porcentaje;
        }

        /// <summary>
        /// Rounds both values to two decimals and accepts the calculated one inside a band of plus
        /// or minus tolerance percent of the declared value. Example: declared 30 with tolerance 1
        /// gives 29.7 to 30.3, so 30.25 passes and 30.4 is different. A declared 0 collapses the
        /// band to exactly 0.
        /// </summary>
        bool EsParticipacionDiferente(decimal participacionCalculada, decimal participacionDeclarada, decimal tolerancia)
        {
            decimal declarado = Convert.ToDecimal(Decimal.Round(participacionDeclarada, 2));
            decimal calculado = Convert.ToDecimal(Decimal.Round(participacionCalculada, 2));

            decimal sobreDeclarado = declarado + ((tolerancia * declarado) / 100);
            decimal infraDeclarado = declarado - ((tolerancia * declarado) / 100);

            bool esDiferente = ((calculado > sobreDeclarado) || (calculado < infraDeclarado));

            return esDiferente;
        }

        /// <summary>
        /// Adds one message per edge whose TieneHermanos is true and sets the flag; the flag is
        /// never cleared here.
        /// </summary>
        void CalculaErrorParticipacionConValoresDiferentes()
        {
            foreach (var p in this.Participaciones.Where(x => x.TieneHermanos == true))
            {
                this.ErrorParticipacionConValoresDiferentesEntreAyB = true;
                this._errores.Add($"Existe más de una participación con valores diferentes entre la sociedad {p.DenominacionEntidadParticipante} y la sociedad {p.DenominacionEntidadParticipada}");
            }
        }

        #endregion

        #region Generación de código C# a partir de infromación XBRL
        /// <summary>
        /// Builds C# source for a static method named DameInfoTR_ followed by the principal's NIF
        /// that recreates this object: scalar properties first, then one Sociedades.Add per
        /// company, then one Participaciones.Add per edge. String values are placed between quotes
        /// exactly as they are.
        /// </summary>
        public string GenerateInfoTRCode()
        {
            System.Text.StringBuilder code = new System.Text.StringBuilder();
            code.AppendLine("public static InfoTR DameInfoTR_" + this.NifSociedadPrincipal + "()");
            code.AppendLine("{");
            code.AppendLine("InfoTR infoTR = new InfoTR();");
            code.AppendLine("");
            code.AppendLine("infoTR.NombreSociedadPrincipal = \"" + this.NombreSociedadPrincipal + "\";");
            code.AppendLine("infoTR.NifSociedadPrincipal = \"" + this.NifSociedadPrincipal + "\";");
            code.AppendLine("infoTR.Ejercicio = " + this.Ejercicio + ";");
            // bool.ToString gives True or False, which are not C# literals, so the text is
            // lowercased.
            code.AppendLine("infoTR.ObligadaAPresentar = " + this.ObligadaAPresentar.ToString().ToLower() + ";");
            code.AppendLine("infoTR.PrimeraVez = " + this.PrimeraVez.ToString().ToLower() + ";");
            code.AppendLine("infoTR.TipoActualizacion = \"" + this.TipoActualizacion + "\";");
            // The date is written and read back with the same pattern, which keeps whole seconds
            // only.
            code.AppendLine("infoTR.FechaReputacionCambioDatos = DateTime.ParseExact(\"" + this.FechaReputacionCambioDatos.ToString("dd/MM/yyyy HH:mm:ss") + "\", \"dd/MM/yyyy HH:mm:ss\", CultureInfo.InvariantCulture);");
            code.AppendLine("");
            code.AppendLine("// Add Sociedades");

            foreach (var sociedad in this.Sociedades)
            {
                code.AppendLine("infoTR.Sociedades.Add(\"" + sociedad.Key + "\", new Sociedad()");
                code.AppendLine("{");
                code.AppendLine("Denominacion = \"" + sociedad.Value.Denominacion + "\",");
                code.AppendLine("Documento = \"" + sociedad.Value.Documento + "\",");
                code.AppendLine("Nacionalidad = \"" + sociedad.Value.Nacionalidad + "\"");
                code.AppendLine("});");
            }

            code.AppendLine("");
            code.AppendLine("// Add Participaciones");

            foreach (var p in this.Participaciones)
            {
                code.AppendLine("infoTR.Participaciones.Add(new Participacion()");
                code.AppendLine("{");

                code.AppendLine("DenominacionEntidadParticipada = \"" + p.DenominacionEntidadParticipada + "\",");
                code.AppendLine("DocumentoEntidadParticipada = \"" + p.DocumentoEntidadParticipada + "\",");
                code.AppendLine("DenominacionEntidadParticipante = \"" + p.DenominacionEntidadParticipante + "\",");
                code.AppendLine("DocumentoEntidadParticipante = \"" + p.DocumentoEntidadParticipante + "\",");
                code.AppendLine("NacionalidadEntidadParticipante = \"" + p.NacionalidadEntidadParticipante + "\",");
                code.AppendLine("EsTitularReal = " + p.EsTitularReal.ToString().ToLower() + ",");
                if (p.CapitalPorcentajeParticipacionDirecta.HasValue == true)
                {
                    // The 0.00 format with the invariant culture writes a dot as decimal separator
                    // whatever the current culture and rounds to two decimals; the cast turns the
                    // resulting numeric literal into a nullable decimal.
                    code.AppendLine("CapitalPorcentajeParticipacionDirecta = (decimal?)" + p.CapitalPorcentajeParticipacionDirecta.Value.ToString("0.00", CultureInfo.InvariantCulture) + ",");
                }
                else
                {
                    code.AppendLine("CapitalPorcentajeParticipacionDirecta = null,");
                }
                if (p.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true)
                {
                    code.AppendLine("CapitalPorcentajeParticipacionIndirectaDeclarado = (decimal?)" + p.CapitalPorcentajeParticipacionIndirectaDeclarado.Value.ToString("0.00", CultureInfo.InvariantCulture) + ",");
                }
                else
                {
                    code.AppendLine("CapitalPorcentajeParticipacionIndirectaDeclarado = null,");
                }
                if (p.DerechoDeVotoPorcentajeParticipacionDirecta.HasValue == true)
                {
                    code.AppendLine("DerechoDeVotoPorcentajeParticipacionDirecta = (decimal?)" + p.DerechoDeVotoPorcentajeParticipacionDirecta.Value.ToString("0.00", CultureInfo.InvariantCulture) + ",");
                }
                else
                {
                    code.AppendLine("DerechoDeVotoPorcentajeParticipacionDirecta = null,");
                }
                if (p.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true)
                {
                    code.AppendLine("DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado = (decimal?)" + p.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.Value.ToString("0.00", CultureInfo.InvariantCulture) + ",");
                }
                else
                {
                    // This is the last property in the initializer, so neither branch emits a
                    // trailing comma.
                    code.AppendLine("DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado = null");
                }

                code.AppendLine("});");
            }

            code.AppendLine("");
            code.AppendLine("return infoTR;");
            code.AppendLine("}");

            return code.ToString();
        }
        #endregion

        #region Caracteristicas del grafo
        /// <summary>
        /// Tries the cases in a fixed order and returns the first match, so a graph that satisfies
        /// several predicates gets the earliest one; EsCaso7 always returns false, so anything
        /// unmatched ends as Caso99.
        /// </summary>
        TipoGrafo.EnumTipoGrafo DameTipo()
        {
            // Caso 0: Sin participaciones directas indirectas e indirectas ni asimilados
            if (EsCaso0() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso0;
            }
            // Caso 1: Solo hay un titular real con participaciones directas
            else if (EsCaso1() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso1;
            }
            // Caso 11: Solo hay titulares reales y directas
            else if (EsCaso1_1() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso1_1;
            }
            // Caso 2: Sólo Asimilados
            else if (EsCaso2() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso2;
            }
            // Caso 3: Sólo Indirectas
            else if (EsCaso3() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso3;
            }
            // Caso 4: Tiene directas e indirectas
            else if (EsCaso4() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso4;
            }
            // Caso 5: TRs capital y DerVot, cadena control capital
            else if (EsCaso5() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso5;
            }
            // Caso 6: TRs capital y DerVot, cadena control capital y DerVot
            else if (EsCaso6() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso6;
            }
            // Caso 7: Todavía no se ha estudiado el caso
            else if (EsCaso7() == true)
            {
                return TipoGrafo.EnumTipoGrafo.Caso7;
            }
            else
            {
                return TipoGrafo.EnumTipoGrafo.Caso99; // No está bien de evaluar
            }
        }

        /// <summary>
        /// Also true for an empty graph, since every check is an Any over the edges.
        /// </summary>
        bool EsCaso0()
        {
            // Caso 0: Sin participaciones directas indirectas e indirectas ni asimilados
            if (TieneAsimilados == false && HayParticipacionesCapital == false && HayParticipacionesDerechoDeVoto == false)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Requires no asimilados, at most one capital edge and one voting edge, every such edge
        /// direct with no declared indirect value, and exactly one edge in at least one of the two
        /// groups. Example: a single edge with direct capital 100 and no indirect values matches;
        /// declaring an indirect value on it makes the counts differ and fails the check.
        /// </summary>
        bool EsCaso1()
        {
            // Caso 1: Solo hay un titular real con participaciones directas
            if (TieneAsimilados == true)
            {
                return false;
            }
            if (ParticipacionesCapital.Count() > 1)
            {
                return false;
            }
            if (ParticipacionesDerechoDeVoto.Count() > 1)
            {
                return false;
            }

            var capitalDirectasSinIndirecta = Participaciones.Where(x => x.CapitalPorcentajeParticipacionDirecta.HasValue == true && x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == false).Count();
            var dvDirectasSinIndirecta = Participaciones.Where(x => x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true && x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == false).Count();

            // Equal counts mean every edge with any capital value is direct-only.
            if (capitalDirectasSinIndirecta != (from x in Participaciones where x.CapitalPorcentajeParticipacionDirecta.HasValue == true || x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true select x).Count())
            {
                return false;
            }
            if (dvDirectasSinIndirecta != (from x in Participaciones where x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true || x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true select x).Count())
            {
                return false;
            }

            if (capitalDirectasSinIndirecta == 1 || dvDirectasSinIndirecta == 1)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Same direct-only checks as EsCaso1 without its at-most-one limits, matching when either
        /// group has more than one edge; it is tried only after EsCaso1 fails.
        /// </summary>
        bool EsCaso1_1()
        {
            // Caso 1_1: Solo hay titulares reales y directas
            if (TieneAsimilados == true)
            {
                return false;
            }

            var capitalDirectasSinIndirecta = Participaciones.Where(x => x.CapitalPorcentajeParticipacionDirecta.HasValue == true && x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == false).Count();
            var dvDirectasSinIndirecta = Participaciones.Where(x => x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true && x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == false).Count();

            if (capitalDirectasSinIndirecta != (from x in Participaciones where x.CapitalPorcentajeParticipacionDirecta.HasValue == true || x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true select x).Count())
            {
                return false;
            }
            if (dvDirectasSinIndirecta != (from x in Participaciones where x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true || x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true select x).Count())
            {
                return false;
            }
            if (capitalDirectasSinIndirecta > 1 || dvDirectasSinIndirecta > 1)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Matches when asimilado edges exist and no edge carries any capital or voting value.
        /// </summary>
        bool EsCaso2()
        {
            // Caso 2: Sólo Asimilados
            if (HayParticipacionesCapital == true || HayParticipacionesDerechoDeVoto == true)
            {
                return false;
            }
            if (TieneAsimilados == true)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Matches when the counts of capital-only-indirect and voting-only-indirect edges are
        /// equal and positive; direct edges do not prevent a match, and this case is tried before
        /// EsCaso4.
        /// </summary>
        bool EsCaso3()
        {
            if (TieneAsimilados == true)
            {
                return false;
            }

            var capitalSoloIndirectas = Participaciones.Where(x => x.CapitalPorcentajeParticipacionDirecta.HasValue == false && x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true).Count();
            var dVSoloIndirectas = Participaciones.Where(x => x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == false && x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true).Count();

            if (capitalSoloIndirectas == dVSoloIndirectas && capitalSoloIndirectas > 0)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Matches a mix of indirect-only and direct-only edges across either dimension, or any
        /// edge that carries both a direct and a declared indirect value.
        /// </summary>
        bool EsCaso4()
        {
            if (TieneAsimilados == true)
            {
                return false;
            }
            var capitalSoloIndirectas = Participaciones.Where(x => x.CapitalPorcentajeParticipacionDirecta.HasValue == false && x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true).Count();
            var dVSoloIndirectas = Participaciones.Where(x => x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == false && x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true).Count();
            var capitalDirectasSinIndirecta = Participaciones.Where(x => x.CapitalPorcentajeParticipacionDirecta.HasValue == true && x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == false).Count();
            var dvDirectasSinIndirecta = Participaciones.Where(x => x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true && x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == false).Count();
            var capitalDirectasConIndirecta = Participaciones.Where(x => x.CapitalPorcentajeParticipacionDirecta.HasValue == true && x.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue == true).Count();
            var dvDirectasConIndirecta = Participaciones.Where(x => x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true && x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true).Count();

            if (capitalSoloIndirectas + dVSoloIndirectas >= 1 && capitalDirectasSinIndirecta + dvDirectasSinIndirecta >= 1)
            {
                return true;
            }
            if (capitalDirectasConIndirecta + dvDirectasConIndirecta >= 1)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Tried only after the earlier cases fail; requires no capital value, no asimilados and no
        /// declared indirect voting value.
        /// </summary>
        bool EsCaso5()
        {
            // Caso 5: TRs capital y DerVot, cadena control capital
            if (HayParticipacionesCapital == true)
            {
                return false;
            }
            if (TieneAsimilados == true)
            {
                return false;
            }
            if (Participaciones.Where(x => x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true).Count() > 0)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Requires no asimilados and no capital or voting value of any kind.
        /// </summary>
        bool EsCaso6()
        {
            // Caso 6: TRs capital y DerVot, cadena control capital y DerVot
            if (HayParticipacionesCapital == true)
            {
                return false;
            }
            if (TieneAsimilados == true)
            {
                return false;
            }
            if (Participaciones.Where(x => x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue == true || x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue == true).Count() > 0)
            {
                return false;
            }

            return true;
        }

        bool EsCaso7()
        {
            // Caso 7: Todavía no se ha estudiado el caso
            return false;
        }

        #endregion
    }
}
