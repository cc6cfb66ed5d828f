/*
 * Holds the ownership graph of a company, with people and companies as Sociedad nodes and
 * Participacion edges, and validates it. Validar drives the main flow: it drops every incidence
 * except those from loading, checks that a principal company exists and that the graph has no
 * cycle, and computes each natural person's indirect capital and voting percentages in the
 * principal through CalculaParticipacionIndirecta and CalculaDerechoDeVotoIndirecto. It then
 * checks that the direct holdings in each company add up to at most 100 and asks each
 * participation to validate itself. Results are written back onto the person's direct
 * Participacion in the principal, and every problem is appended to Incidencias. The node and edge
 * views are rebuilt from the base graph on every access.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using static BradeTo.GrafosTR.Estructuras.IncidenciaInfoParticipaciones;

namespace BradeTo.GrafosTR.Estructuras
{
    /// <summary>
    /// Grafo de participaciones de una sociedad: personas físicas y empresas (nodos) y sus participaciones (aristas),
    /// con las incidencias encontradas al llenarlo, validarlo y calcular los porcentajes indirectos.
    /// </summary>
    public class InfoParticipaciones : Graph<Sociedad, Participacion>
    {
        /// <summary>
        /// One row of a titular's control chain as built by DameParticipacionesDeUnTR: the
        /// participation, the person it belongs to, and the level of the company it reaches.
        /// </summary>
        public class InfoOwnerParticipacion
        {
            public Participacion Participacion { get; set; }
            public Sociedad OwnerTR { get; set; }
            public int Nivel { get; set; }
        }

        public Dictionary<string, string> ListaClavesDeposito { get; set; }
        public int Ejercicio { get; set; }
        public List<IncidenciaInfoParticipaciones> Incidencias { get; } = new List<IncidenciaInfoParticipaciones>();

        #region Nodos y aristas
        public List<Sociedad> Sociedades => GetNodes().ToList();
        /// <summary>
        /// A node flagged both as a person and as asimilado is listed only under Asimilados, so
        /// Validar, which loops over PersonasFisicas, leaves it out of the indirect calculations.
        /// </summary>
        public List<Sociedad> PersonasFisicas => GetNodes().Where(s => s.EsPersonaFisica && !s.EsAsimilado).ToList();
        public List<Sociedad> Asimilados => GetNodes().Where(s => s.EsAsimilado).ToList();
        public List<Sociedad> Empresas => GetNodes().Where(s => !s.EsPersonaFisica).ToList();
        /// <summary>
        /// Every list here is rebuilt from GetNodes on each access; EmpresasNoDeclaradas, which
        /// NumeroEmpresas counts, is Empresas minus the principal company.
        /// </summary>
        public List<Sociedad> EmpresasNoDeclaradas => GetNodes().Where(s => !s.EsPersonaFisica && !s.EsParticipadaPrincipal).ToList();
        public Sociedad ParticipadaPrincipal => GetNodes().FirstOrDefault(s => s.EsParticipadaPrincipal);
        public Sociedad ParticipantePrincipal => GetNodes().FirstOrDefault(s => s.EsParticipantePrincipal);
        public List<Participacion> Participaciones => GetEdges().ToList();
        public int NumeroPersonasFisicas => PersonasFisicas.Count;
        public int NumeroEmpresas => EmpresasNoDeclaradas.Count;

        public void AddSociedad(Sociedad sociedad) => AddNode(sociedad);
        public bool RemoveSociedad(Sociedad sociedad) => RemoveNode(sociedad);

        /// <summary>
        /// Busca por documento o por denominación; null si no está o si no se da ninguno de los dos.
        /// </summary>
        public Sociedad BuscarSociedad(string documento, string denominacion)
        {
            // When both keys are blank, null is returned before any lookup.
            if (string.IsNullOrWhiteSpace(documento) && string.IsNullOrWhiteSpace(denominacion))
                return null;
            return TryGetNodeValue(documento, denominacion, out Sociedad sociedad) ? sociedad : null;
        }

        public bool IntervieneEnParticipacion(Sociedad sociedad) => sociedad.Participantes.Any() || sociedad.Participadas.Any();
        #endregion

        #region Capital y derechos de voto directos
        /// <summary>
        /// This also counts declared indirect voting values, unlike
        /// SeHaRellenadoCapitalODerechoDeVotoDirecto below, which looks only at direct values.
        /// </summary>
        public bool HayParticipacionesDerechoDeVoto => Participaciones.Any(p => p.DerechoDeVotoPorcentajeParticipacionDirecta.HasValue
                                                                              || p.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue);

        public bool SeHaRellenadoCapitalODerechoDeVotoDirecto => Participaciones.Any(p => p.CapitalPorcentajeParticipacionDirecta.HasValue
                                                                                        || p.DerechoDeVotoPorcentajeParticipacionDirecta.HasValue);

        public bool HayDiferenciasEntreCapitalYDerechoDeVotoDirecto()
        {
            // A direct voting value counts as different when capital is null, since the lifted !=
            // operator treats null and a value as unequal.
            return Participaciones.Any(p => p.DerechoDeVotoPorcentajeParticipacionDirecta.HasValue
                                            && p.DerechoDeVotoPorcentajeParticipacionDirecta != p.CapitalPorcentajeParticipacionDirecta);
        }

        public void IgualarCapitalYDerechoDeVotoDirecto()
        {
            // Capital is copied into voting for every participation, nulls included.
            foreach (var p in Participaciones)
                p.DerechoDeVotoPorcentajeParticipacionDirecta = p.CapitalPorcentajeParticipacionDirecta;
        }

        public void BorrarDerechoDeVotoPorcentajeParticipacionDirectaQueSeaIgualACapital()
        {
            // Rows where both values are null also match and simply stay null.
            foreach (var p in Participaciones.Where(p => p.DerechoDeVotoPorcentajeParticipacionDirecta == p.CapitalPorcentajeParticipacionDirecta))
                p.DerechoDeVotoPorcentajeParticipacionDirecta = null;
        }
        #endregion

        #region Incidencias
        public void AddError(TipoIncidencia tipo, string codigo, string texto)
        {
            // Incidences are appended without any check for duplicates.
            Incidencias.Add(new IncidenciaInfoParticipaciones(tipo, codigo, texto, Severidad.Error));
        }

        public void AddAviso(TipoIncidencia tipo, string codigo, string texto)
        {
            Incidencias.Add(new IncidenciaInfoParticipaciones(tipo, codigo, texto, Severidad.Aviso));
        }

        /// <summary>
        /// ToList returns a snapshot, so a later Validar that clears Incidencias does not change a
        /// result already handed out.
        /// </summary>
        public IEnumerable<IncidenciaInfoParticipaciones> DameIncidencias(TipoIncidencia tipo) => Incidencias.Where(i => i.Tipo == tipo).ToList();
        public IEnumerable<IncidenciaInfoParticipaciones> DameIncidencias(Func<IncidenciaInfoParticipaciones, bool> filtro) => Incidencias.Where(filtro).ToList();
        public IEnumerable<IncidenciaInfoParticipaciones> DameErrores(TipoIncidencia tipo) => DameIncidencias(i => i.Tipo == tipo && i.NivelSeveridad == Severidad.Error);
        public IEnumerable<IncidenciaInfoParticipaciones> DameAvisos(TipoIncidencia tipo) => DameIncidencias(i => i.Tipo == tipo && i.NivelSeveridad == Severidad.Aviso);
        #endregion

        #region Proceso y validación
        /// <summary>
        /// Calcula los porcentajes indirectos y vuelve a validar el grafo (ver Validar).
        /// </summary>
        public void ProcesaGrafo()
        {
            Validar();
        }

        /// <summary>
        /// Quita las incidencias que no son de la carga, calcula los porcentajes indirectos de cada persona física
        /// sobre la participada principal y anota los defectos del grafo y de sus participaciones.
        /// </summary>
        public virtual void Validar()
        {
            // Load incidences are kept and those of any earlier validation are dropped, so calling
            // Validar again does not duplicate them.
            Incidencias.RemoveAll(i => i.Tipo != TipoIncidencia.Llenado);

            Sociedad principal = ParticipadaPrincipal;
            if (principal == null)
            {
                AddError(TipoIncidencia.ErrorValidacionSoftware, "SinEmpresaDeclarante", "No se ha indicado la empresa declarante: no se pueden calcular las participaciones indirectas");
                // Without a principal company, nothing else is checked.
                return;
            }

            if (HasCycle())
            {
                // The message reads CycledEdge, so it depends on HasCycle setting that edge
                // whenever it returns true; validation continues after this error.
                AddError(TipoIncidencia.ErrorValidacion, "ErrorRecursivo", $"Error recursivo. La sociedad {CycledEdge.SociedadParticipante}, tiene una participación directa sobre sí misma");
            }

            foreach (Sociedad persona in PersonasFisicas)
            {
                // Each person is processed twice: capital first, then voting rights.
                CalculaParticipacionIndirecta(persona, principal, true);
                CalculaParticipacionIndirecta(persona, principal, false);
            }

            foreach (Sociedad participada in GetNodes())
            {
                // Missing percentages count as 0. The check runs for each node: direct holdings of
                // 60 and 50 in one company add up to 110 and raise an error. The voting sum uses
                // DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.
                double capital = participada.Participantes.Sum(p => p.CapitalPorcentajeParticipacionDirecta ?? 0);
                if (capital > 100)
                    AddError(TipoIncidencia.ErrorValidacion, "ErrorSuperior100", $"Error porcentaje participación directa superior al 100%. La suma de los porcentajes de participación directa en el capital de la sociedad {participada.Denominacion} es superior al 100% {capital}");
                double voto = participada.Participantes.Sum(p => p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta ?? 0);
                if (voto > 100)
                    AddError(TipoIncidencia.ErrorValidacion, "ErrorSuperior100", $"Error porcentaje participación directa superior al 100%. La suma de los porcentajes de participación directa por derechos de voto de la sociedad {participada.Denominacion} es superior al 100% {voto}");
            }

            foreach (Participacion participacion in Participaciones)
            {
                // Each participation is validated against its own participant, and every message
                // it leaves in ErroresValidacion becomes an error.
                if (!participacion.Validar(participacion.SociedadParticipante))
                    foreach (string error in participacion.ErroresValidacion)
                        AddError(TipoIncidencia.ErrorValidacion, "ErrorParticipacion", error);
            }
        }

        /// <summary>
        /// Capital: suma, por cada camino de la persona a la principal, del producto de los porcentajes directos.
        /// Derechos de voto: suma de las participaciones con que la persona llega a la principal directamente o a través
        /// de sociedades en las que tiene más del 50% de los votos.
        /// </summary>
        private void CalculaParticipacionIndirecta(Sociedad persona, Sociedad principal, bool esCapital)
        {
            Participacion directa = persona.GetOrAddParticipada(principal);
            // The person's direct participation in the principal is excluded so that only indirect
            // paths count. Edges with no percentage of the kind being computed are excluded as
            // well.
            Func<Participacion, bool> permitidas = esCapital
                ? (Func<Participacion, bool>)(p => p != directa && p.CapitalPorcentajeParticipacionDirecta.HasValue)
                : (p => p != directa && p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue);
            var caminos = GetAllPathsNew(persona, principal, permitidas);
            bool hayCamino = caminos.Any();
            // For capital, the direct fractions are multiplied along each path and the paths are
            // summed. Holding 50% of A, which holds 40% of the principal, gives 20; a second path
            // through 30% of B, which holds 100%, brings the total to 50. For voting, the distinct
            // edges of all those paths are passed to the recursive control calculation.
            double calculado = esCapital
                ? caminos.Sum(c => c.Aggregate(1.0, (total, p) => total * p.CapitalPorcentajeParticipacionDirecta.Value / 100) * 100)
                : CalculaDerechoDeVotoIndirecto(persona, principal, caminos.SelectMany(c => c).Distinct().ToList());

            double? declarado = esCapital ? directa.CapitalPorcentajeParticipacionIndirectaDeclarado : directa.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado;
            string tipo = esCapital ? "en el capital" : "por derechos de voto";
            bool hayError = false;
            // A null declaration compares false with > 0. A positive declaration with no path is
            // reported as an indirect holding without a link. This branch leaves hayError false,
            // because the flag is set only on a mismatch.
            if (!hayCamino && declarado > 0)
            {
                AddError(TipoIncidencia.ErrorValidacion, "ErrorIndirectaSinTR", $"Error Indirecta sin TR. Se ha especificado una participación indirecta {tipo} para el titular real {persona.Denominacion}, pero no hay ninguna relación con la sociedad {principal.Denominacion}");
            }
            else if (declarado.HasValue && EsParticipacionDiferente(calculado, declarado.Value, 1))
            {
                hayError = true;
                AddError(TipoIncidencia.ErrorValidacion, "ErrorPorcentajeCalculado", $"Error cálculo porcentaje participación indirecta {tipo}. El porcentaje especificado de participación indirecta {declarado.Value} del Titular Real {persona.Denominacion} no coincide con el calculado {Math.Round(calculado, 2)}");
            }

            if (esCapital)
            {
                // The calculated value is stored even when no path exists, in which case it is 0.
                directa.CapitalPorcentajeParticipacionIndirectaCalculado = calculado;
                directa.ErrorPorcentajeCalculadoParticipacionIndirectaCapital = hayError;
            }
            else
            {
                directa.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado = calculado;
                directa.ErrorPorcentajeCalculadoParticipacionIndirectaDerechoDeVoto = hayError;
            }
        }

        // Destinos cuyo cálculo está en curso: dos sociedades que se participan no vuelven a entrar una en otra
        private readonly HashSet<Sociedad> _destinosEnCurso = new HashSet<Sociedad>();

        /// <summary>
        /// Sums the voting values of the distinct last edges of the paths into destino. An edge
        /// counts if it starts at origin, or if origin controls its participant with more than 50%,
        /// found by recursing with that participant as the new destination. For example, if the
        /// person holds 60% of A and A holds 30% of the principal, the recursion on A returns 60,
        /// so 30 is added; with 40% of A nothing would be added.
        /// </summary>
        private double CalculaDerechoDeVotoIndirecto(Sociedad origen, Sociedad destino, List<Participacion> flechasPermitidas)
        {
            // A destination already being computed higher up the recursion returns 0, which stops
            // two companies that hold each other from recursing forever.
            if (!_destinosEnCurso.Add(destino))
                return 0;
            var procesados = new List<Participacion>();
            double total = 0;
            foreach (var camino in GetAllPathsNew(origen, destino, p => flechasPermitidas.Contains(p)))
            {
                Participacion ultima = camino.Last();
                if (ultima.SociedadParticipante == origen)
                {
                    total += ultima.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value;
                }
                else if (!procesados.Contains(ultima))
                {
                    // Llega por esta flecha sólo si controla (más del 50%) a la sociedad participante
                    if (CalculaDerechoDeVotoIndirecto(origen, ultima.SociedadParticipante, flechasPermitidas) > 50)
                        total += ultima.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value;
                    // procesados makes each incoming edge count once, even though several paths
                    // can end in it.
                    procesados.Add(ultima);
                }
            }
            // The destination is released so that other branches can compute it again.
            _destinosEnCurso.Remove(destino);
            return total;
        }

        private static bool EsParticipacionDiferente(double calculada, double declarada, double tolerancia)
        {
            // Both values are rounded to 2 decimals, and the tolerance is a percentage of the
            // declared value. A declared 20 with tolerance 1 accepts 19.8 to 20.2, and a declared
            // 0 accepts only 0.
            double declarado = Math.Round(declarada, 2);
            double calculado = Math.Round(calculada, 2);
            return calculado > declarado + tolerancia * declarado / 100 || calculado < declarado - tolerancia * declarado / 100;
        }
        #endregion

        #region Cadena de control de un titular real
        public List<InfoOwnerParticipacion> DameParticipacionesCapitalDeUnTR(Sociedad tr, Sociedad principal)
        {
            // A null percentage compares false with > 0, so edges without capital are left out.
            return DameParticipacionesDeUnTR(tr, principal, p => p.CapitalPorcentajeParticipacionDirecta > 0);
        }

        public List<InfoOwnerParticipacion> DameParticipacionesDerechoDeVotoDeUnTR(Sociedad tr, Sociedad principal)
        {
            return DameParticipacionesDeUnTR(tr, principal, p => p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta > 0);
        }

        /// <summary>
        /// La participación directa del titular real en la principal y cada participación de los caminos por los que llega
        /// a ella, con el nivel de la sociedad participada (la principal es el nivel 1).
        /// </summary>
        private List<InfoOwnerParticipacion> DameParticipacionesDeUnTR(Sociedad tr, Sociedad principal, Func<Participacion, bool> conPorcentaje)
        {
            Participacion directa = tr.GetOrAddParticipada(principal);
            // The direct participation always comes first, with its level taken from the
            // principal's Nivel.
            var lista = new List<InfoOwnerParticipacion> { new InfoOwnerParticipacion { Participacion = directa, OwnerTR = tr, Nivel = principal.Nivel } };
            var niveles = new Dictionary<Participacion, int>();
            foreach (var camino in GetAllPathsNew(tr, principal, p => p != directa && conPorcentaje(p)))
            {
                for (int i = 0; i < camino.Count; i++)
                {
                    // Levels count back from the principal: on a path TR→A→B→principal, the edges
                    // get 3, 2 and 1. A participation found on several paths keeps its smallest
                    // level.
                    int nivel = camino.Count - i;
                    if (!niveles.TryGetValue(camino[i], out int actual) || nivel < actual)
                        niveles[camino[i]] = nivel;
                }
            }
            lista.AddRange(niveles.Select(n => new InfoOwnerParticipacion { Participacion = n.Key, OwnerTR = tr, Nivel = n.Value }));
            return lista;
        }
        #endregion
    }
}
