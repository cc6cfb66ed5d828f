/*
 * Turns a flat dictionary of form keys and values into a graph of persons, companies and
 * participations held by the InfoParticipaciones base, and turns that graph back into keys.
 * LlenarInfo reads the header flags and then fills in a fixed order: the declarant, the natural
 * persons for capital and then voting rights, the companies and participations for both, and
 * finally the assimilated persons. Each step takes its row key layouts from ListasClavesPaginasTR
 * and registers new entities through AddSociedad, so later steps can look up earlier ones by
 * document. Problems are recorded as incidences, and an empty document stops the fill with false.
 * ObtenerClaves walks the graph back into person, participation and company rows for persons above
 * 25%, and Validar copies each entity's own validation errors into incidences.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BradeTo.GrafosTR.Estructuras;
using BradeTo.GrafosTR.Deposito2InfoTR;
using static BradeTo.GrafosTR.Estructuras.InfoParticipaciones;
namespace BradeTo.GrafosTR.Desposito2InfoTR
{
    public class InfoParticipacionesTR : InfoParticipaciones
    {
        /// <summary>
        /// True only when the deposit value under its header key is exactly "1". Any other value,
        /// or a missing key, leaves it false after LlenarInfo.
        /// </summary>
        public bool ObligadaAPresentar { get; set; }
        /// <summary>
        /// Read the same way as ObligadaAPresentar: only the exact value "1" makes it true.
        /// </summary>
        public bool PrimeraVez { get; set; }
        /// <summary>
        /// Raw value copied unchanged from the dictionary. It is string.Empty when the key is
        /// absent.
        /// </summary>
        public string TipoActualizacion { get; set; }
        /// <summary>
        /// Parsed from a ten-character day-month-year string. It stays DateTime.MinValue when the
        /// key is missing or the value has any other length.
        /// </summary>
        public DateTime FechaReputacionCambioDatos { get; set; }
        /// <summary>
        /// Runs the base checks first, then the per-entity checks. Every error text an entity
        /// reports becomes an Error-type incidence, with a code that tells person errors from
        /// company errors.
        /// </summary>
        public override void Validar()
        {
            // The base validation runs before the entity loops, so its incidences come first in
            // Incidencias.
            base.Validar();
            ValidarPersonasFisicas();
            ValidarEmpresas();
            // The declared company is validated separately from the undeclared ones. Its errors
            // are reported with the same ErrorEmpresa code.
            ValidarEmpresa(ParticipadaPrincipal);
        }
        /// <summary>
        /// Calls Validar on each natural person and then reads its ErroresValidacion. The loop
        /// depends on Validar having filled that list before it is read.
        /// </summary>
        private void ValidarPersonasFisicas()
        {
            foreach (Sociedad persona in PersonasFisicas)
            {
                persona.Validar();
                foreach (string error in persona.ErroresValidacion)
                {
                    AddError(IncidenciaInfoParticipaciones.TipoIncidencia.Error, "ErrorPersonaFisica", error);
                }
            }
        }
        /// <summary>
        /// Companies outside EmpresasNoDeclaradas are not visited here; ParticipadaPrincipal is
        /// handled by its own call in Validar.
        /// </summary>
        private void ValidarEmpresas()
        {
            foreach (Sociedad empresa in EmpresasNoDeclaradas)
            {
                ValidarEmpresa(empresa);
            }
        }
        /// <summary>
        /// Shared by the undeclared-company loop and the principal-company check, so both report
        /// errors under the code ErrorEmpresa.
        /// </summary>
        private void ValidarEmpresa(Sociedad empresa)
        {
            empresa.Validar();
            foreach (string error in empresa.ErroresValidacion)
            {
                AddError(IncidenciaInfoParticipaciones.TipoIncidencia.Error, "ErrorEmpresa", error);
            }
        }
        /// <summary>
        /// Rebuilds the graph from the deposit dictionary. It returns false as soon as a step finds
        /// a row with an empty document, leaving the graph partly filled, and true otherwise.
        /// Warnings about missing or inconsistent data do not stop the fill.
        /// </summary>
        public bool LlenarInfo(Dictionary<string, string> listaClavesDeposito, int ejercicio)
        {
            // The graph is cleared first, so each call starts again from the given dictionary
            // rather than adding to a previous fill.
            ClearNodes();
            // Only Aviso-type incidences are dropped; Error-type incidences from an earlier
            // Validar remain. The fill steps below record their problems as Aviso, including the
            // DocumentoVacio ones passed to AddError, so a new fill does not keep the old ones.
            Incidencias.RemoveAll(e => e.Tipo == IncidenciaInfoParticipaciones.TipoIncidencia.Aviso);
            ListaClavesDeposito = listaClavesDeposito;
            // On a null or empty dictionary the method succeeds at once, with the graph empty.
            // Ejercicio and the four header properties keep whatever values they had before.
            if (ListaClavesDeposito == null || ListaClavesDeposito.Count == 0)
            {
                return true;
            }
            Ejercicio = ejercicio;
            string claveAuxiliar;
            string clave;
            // Each header key is written with a leading letter, and Replace strips every "C"
            // before the lookup. The dictionary is therefore keyed by the digits alone; for
            // example "C8080829" is looked up as "8080829".
            clave = "C8080829";
            clave = clave.Replace("C", "");
            // The default is assigned before the lookup, so a missing key resets the flag instead
            // of keeping an earlier value.
            ObligadaAPresentar = false;
            if (listaClavesDeposito.TryGetValue(clave, out claveAuxiliar))
            {
                ObligadaAPresentar = claveAuxiliar == "1" ? true : false;
            }

            // Same pattern as above: the "C" is removed, and the flag is reset to false before the
            // lookup.
            clave = "C8080828".Replace("C", "");
            PrimeraVez = false;
            if (listaClavesDeposito.TryGetValue(clave, out claveAuxiliar))
            {
                PrimeraVez = claveAuxiliar == "1" ? true : false;
            }

            // The update type has no parsing; whatever string is stored is kept as is.
            clave = "C8234001".Replace("C", "");
            TipoActualizacion = string.Empty;
            if (listaClavesDeposito.TryGetValue(clave, out claveAuxiliar))
            {
                TipoActualizacion = claveAuxiliar;
            }

            // The date is reset to DateTime.MinValue first, so a missing or malformed value never
            // keeps a date from an earlier fill.
            clave = "C8234002".Replace("C", "");
            FechaReputacionCambioDatos = DateTime.MinValue;
            if (listaClavesDeposito.TryGetValue(clave, out claveAuxiliar))
            {
                // Positions 0–1 are taken as the day, 3–4 as the month and 6–9 as the year,
                // whatever the separators are. For example "05.03.2021" gives 5 March 2021.
                // Int32.Parse throws if those positions are not digits, and the DateTime
                // constructor throws on an impossible date such as day 31 of month 02.
                if (claveAuxiliar.Length == 10)
                    FechaReputacionCambioDatos = new DateTime(Int32.Parse(claveAuxiliar.Substring(6, 4)), Int32.Parse(claveAuxiliar.Substring(3, 2)), Int32.Parse(claveAuxiliar.Substring(0, 2)));
            }
            // The declarant is added before anything else. The later steps attach persons and
            // participations to ParticipadaPrincipal, which the inline comment identifies with the
            // declarant.
            if (!LlenarDeclarante(ListaClavesDeposito)) //la Declarante es la ParticipadaPrincipal
                return false;
            // Natural persons are loaded before companies and participations, so the
            // beneficial-owner document lookups in those steps can find them.
            if (!LLenarPersonasFisicas(ListaClavesDeposito))
                return false;
            if (!LlenarSociedadesyParticipaciones(ListaClavesDeposito))
                return false;
            // Assimilated persons come last. A person with the same document or name that was
            // already loaded is reused rather than added again.
            if (!LlenarAsimilados(ListaClavesDeposito))
                return false;
            return true;
        }

        /// <summary>
        /// Gets the assimilated-person row layouts and delegates to the overload. Its only result
        /// is whether any row had an empty document.
        /// </summary>
        private bool LlenarAsimilados(Dictionary<string, string> listaClavesDeposito)
        {
            List<List<string>> listaClavesAsimilados = ListasClavesPaginasTR.DameClavesAsimilados();
            if (!LlenarAsimilados(listaClavesDeposito,listaClavesAsimilados))
                return false;
            return true;
        }
        /// <summary>
        /// For each row that has at least one key present, this builds a person, deduplicates it
        /// against existing entities and links it to ParticipadaPrincipal. The first row with an
        /// empty document stops the loop and returns false.
        /// </summary>
        private bool LlenarAsimilados(Dictionary<string, string> listaClavesDeposito, List<List<string>> listaClavesAsimilados)
        {
            foreach (List<string> listaClavesFilaAsimilado in listaClavesAsimilados)
            {
                Sociedad asimilado = DameAsimiladoApartirDeClaves(listaClavesDeposito, listaClavesFilaAsimilado);
                // A null result means none of the row's seven keys is in the dictionary, so the
                // row slot is unused and skipped.
                if (asimilado == null)
                    continue;
                // A row with any key present but no document, for example a name only, aborts the
                // whole fill. Rows before it in this loop stay added.
                if (string.IsNullOrWhiteSpace(asimilado.Documento))
                {
                    AddError(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "DocumentoVacio", asimilado.TipoParticipante + " " + asimilado.Denominacion + ": El documento no puede estar vacío.");
                    return false;
                }
                // The lookup passes both the document and the name. The duplicate message below
                // speaks of a match on document or name.
                Sociedad existente = BuscarSociedad(asimilado.Documento, asimilado.Denominacion);
                if (existente != null)
                {
                    // When data differs, the first person is kept and only a warning is recorded.
                    // In both cases the row's new object is replaced by the existing one.
                    if (!existente.MismaPersona(asimilado))
                        AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "PersonaDuplicada", asimilado.TipoParticipante + " " + asimilado.Documento + ": Ya existe una persona física con el documento " + asimilado.Documento + " o con denominación " + asimilado.Denominacion + " con datos diferentes. Se ha añadido la primera persona física");
                    asimilado = existente;
                }
                else
                {
                    // Only persons not already registered are added, so each document or name is
                    // added at most once across the persons and assimilated loaders.
                    AddSociedad(asimilado);
                }
                //Ligar persona física con Participada Principal
                if (asimilado.GetParticipadaPrincipal() == null)
                {
                    // The link to the principal company is created only when none exists yet, so
                    // an existing person keeps the participation it already has.
                    asimilado.GetOrAddParticipada(ParticipadaPrincipal);
                }
            }
            return true;
        }
        /// <summary>
        /// Builds an assimilated natural person from a row of seven keys in the order name,
        /// country, document type, document, birth date, nationality, residence. It returns null
        /// only when none of the seven keys exists in the dictionary.
        /// </summary>
        private Sociedad DameAsimiladoApartirDeClaves(Dictionary<string, string> listaClavesDeposito, List<string> listaClavesAsimilados)
        {
            string claveFilaDenominacion = listaClavesAsimilados[0];
            string claveFilaPais = listaClavesAsimilados[1];
            string claveFilaTipoDocumento = listaClavesAsimilados[2];
            string claveFilaDocumento = listaClavesAsimilados[3];
            string claveFilaFechaNacimiento = listaClavesAsimilados[4];
            string claveFilaNacionalidad = listaClavesAsimilados[5];
            string claveFilaResidencia = listaClavesAsimilados[6];
            // A key whose value is empty still counts as present here. Such a row therefore
            // produces a person, and the empty document is caught by the caller.
            if (!listaClavesDeposito.ContainsKey(claveFilaDenominacion) && 
                !listaClavesDeposito.ContainsKey(claveFilaPais) &&
                !listaClavesDeposito.ContainsKey(claveFilaTipoDocumento) &&
                !listaClavesDeposito.ContainsKey(claveFilaDocumento) && 
                !listaClavesDeposito.ContainsKey(claveFilaFechaNacimiento) &&
                !listaClavesDeposito.ContainsKey(claveFilaNacionalidad) &&
                !listaClavesDeposito.ContainsKey(claveFilaResidencia) )
            {
                return null;
            }
            // The object is marked as both a natural person and assimilated, unlike the persons
            // from DamePersonaFisicaApartirDeClaves, which are not marked assimilated.
            Sociedad titularReal = new Sociedad()
            {
                EsPersonaFisica = true,
                EsParticipantePrincipal = true,
                EsAsimilado = true
            };
            string claveValor;
            // Values here are copied without trimming, unlike the natural-person and company
            // builders, which call Trim on each value.
            if (listaClavesDeposito.TryGetValue(claveFilaDenominacion, out claveValor) && claveValor!=null)
            {
                titularReal.Denominacion = claveValor;
            }
            if (listaClavesDeposito.TryGetValue(claveFilaPais, out claveValor) && claveValor!=null)
            {
                titularReal.PaisExpedicion = claveValor;
            }
            if (listaClavesDeposito.TryGetValue(claveFilaTipoDocumento, out claveValor) && claveValor!=null)
            {
                titularReal.TipoDocumento = claveValor;
            }
            if (listaClavesDeposito.TryGetValue(claveFilaDocumento, out claveValor) && claveValor!=null)
            {
                titularReal.Documento = claveValor;
            }
            if (listaClavesDeposito.TryGetValue(claveFilaFechaNacimiento, out claveValor) && claveValor!=null)
            {
                DateTime fechaNacimiento;
                // DateTime.TryParse uses the current culture. An unparseable value leaves
                // FechaNacimiento unset rather than failing the row.
                if (DateTime.TryParse(claveValor, out fechaNacimiento))
                    titularReal.FechaNacimiento = fechaNacimiento;
            }
            if (listaClavesDeposito.TryGetValue(claveFilaNacionalidad, out claveValor) && claveValor!=null)
            {
                titularReal.Nacionalidad = claveValor;
            }
            if (listaClavesDeposito.TryGetValue(claveFilaResidencia, out claveValor) && claveValor!=null)
            {
                titularReal.Residencia = claveValor;
            }
            return titularReal;
        }

        /// <summary>
        /// Capital data is loaded fully, companies then participations, before voting-right data. A
        /// company that appears in both sets is registered by the capital pass and only checked for
        /// duplicates in the voting pass.
        /// </summary>
        private bool LlenarSociedadesyParticipaciones(Dictionary<string, string> listaClavesDeposito)
        {
            if (!LlenarSociedadesyParticipacionesCapital(listaClavesDeposito))
                return false;
            if (!LlenarSociedadesyParticipacionesVoto(listaClavesDeposito))
                return false;
            return true;
        }
        /// <summary>
        /// Runs the same loader twice over different row layouts. The flag tells it whether the
        /// percentages go into the capital fields or the voting-right fields. The same person in
        /// both sets is merged by document or name.
        /// </summary>
        private bool LLenarPersonasFisicas(Dictionary<string, string> listaClavesDeposito)
        {
            List<List<string>> listaClavesTitularesReales;
            listaClavesTitularesReales = ListasClavesPaginasTR.DameClavesTituralesRealesCapital();
            if (!LLenarPersonasFisicas(listaClavesDeposito, listaClavesTitularesReales, true))
                return false;
            listaClavesTitularesReales = ListasClavesPaginasTR.DameClavesTituralesRealesDerechoVoto();
            if (!LLenarPersonasFisicas(listaClavesDeposito, listaClavesTitularesReales, false))
                return false;
            return true;
        }
        /// <summary>
        /// The declarant row is read from the dictionary without a presence check, so a deposit
        /// that lacks these keys yields a declarant with no document and makes the fill return
        /// false.
        /// </summary>
        private bool LlenarDeclarante(Dictionary<string, string> listaClavesDeposito)
        {
            List<string> listaClavesFilaDeclarante;
            listaClavesFilaDeclarante = ListasClavesPaginasTR.DameClavesEmpresaDeclarante();
            Sociedad declarante = DameDeclaranteApartirDeClaves(listaClavesDeposito, listaClavesFilaDeclarante);
            // An empty or blank declarant document stops the whole fill before any person is
            // loaded.
            if (string.IsNullOrWhiteSpace(declarante.Documento))
            {
                AddError(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "DocumentoVacio", declarante.TipoParticipante + " " + declarante.Denominacion + ": El documento no puede estar vacío.");
                return false;
            }
            AddSociedad(declarante);
            return true;
        }
        /// <summary>
        /// Merges the capital and voting-right key sets into one dictionary. When both produce the
        /// same key, the capital value is kept because it is inserted first and later duplicates
        /// are skipped.
        /// </summary>
        public Dictionary<string, string> ObtenerClaves()
        {
            Dictionary<string, string> listaClavesResultantes = new Dictionary<string, string>();
            Dictionary<string, string> listaClavesCapital = ObtenerClaves(true);
            Dictionary<string, string> listaClavesVoto = ObtenerClaves(false);
            foreach (KeyValuePair<string, string> pair1 in listaClavesCapital)
            {
                if (!listaClavesResultantes.ContainsKey(pair1.Key))
                    listaClavesResultantes.Add(pair1.Key, pair1.Value);
            }
            foreach (KeyValuePair<string, string> pair2 in listaClavesVoto)
            {
                if (!listaClavesResultantes.ContainsKey(pair2.Key))
                    listaClavesResultantes.Add(pair2.Key, pair2.Value);
            }
            return listaClavesResultantes;
        }

        /// <summary>
        /// Writes the graph into rows for one kind of participation. Each person whose total direct
        /// share in ParticipadaPrincipal is above 25 contributes its chain of participations.
        /// Direct holdings become person rows, other links become participation rows, and the
        /// companies involved become company rows sorted by level. Row slots are taken in order,
        /// and writing more rows than a layout list holds makes the indexing throw.
        /// </summary>
        private Dictionary<string, string> ObtenerClaves(bool esCapital)
        {
            List<List<string>> listaClavesFilaPersonas;
            List<List<string>> listaClavesEmpresas;
            List<List<string>> listaClavesParticipaciones;
            if (esCapital)
            {
                listaClavesFilaPersonas = ListasClavesPaginasTR.DameClavesTituralesRealesCapital();
                listaClavesEmpresas = ListasClavesPaginasTR.DameClavesSociedadesCapital();
                listaClavesParticipaciones = ListasClavesPaginasTR.DameClavesParticipacionesCapital();
            }
            else
            {
                listaClavesFilaPersonas = ListasClavesPaginasTR.DameClavesTituralesRealesDerechoVoto();
                listaClavesEmpresas = ListasClavesPaginasTR.DameClavesSociedadesDerechoVoto();
                listaClavesParticipaciones = ListasClavesPaginasTR.DameClavesParticipacionesDerechoVoto();
            }
            // These three counters are the next free slot in each row layout list. They only move
            // forward as rows are written.
            int indexFilaPersonas = 0;
            int indexFilaEmpresas = 0;
            int indexFilaParticipaciones = 0;
            Dictionary<string, string> listaClavesResultantes = new Dictionary<string, string>();
            // Company rows are collected first and written after all persons, so they can be
            // ordered by level across every person rather than per person.
            List<KeyValuePair<int, InfoOwnerParticipacion>> parEmpresas = new List<KeyValuePair<int, InfoOwnerParticipacion>>();
            foreach (Sociedad persona in PersonasFisicas)
            {
                // The participation in the principal company supplies the total used for the 25
                // threshold below.
                Participacion participacionJunta = persona.GetOrAddParticipada(ParticipadaPrincipal);
                List<InfoOwnerParticipacion> participacionesDelTR;
                if (esCapital)
                {
                    // The check is strictly greater than 25. For example a total of 25.00 is
                    // skipped and 25.01 is written.
                    if (participacionJunta.CapitalTotalPorcentajeParticipacionDirecta <= 25)
                        continue;
                    participacionesDelTR = DameParticipacionesCapitalDeUnTR(persona, ParticipadaPrincipal);
                }
                else
                {
                    if (participacionJunta.DerechoDeVotoTotalPorcentajeParticipacionDirecta <= 25)
                        continue;
                    participacionesDelTR = DameParticipacionesDerechoDeVotoDeUnTR(persona, ParticipadaPrincipal);
                }
                foreach (InfoOwnerParticipacion infoOwnerParti in participacionesDelTR)
                {
                    // A participation whose participant is the person and whose participated
                    // company is the principal one is the person's own direct holding. It fills
                    // the next person row with that person's data and percentages.
                    if (infoOwnerParti.Participacion.SociedadParticipante.Documento == persona.Documento
                        && infoOwnerParti.Participacion.SociedadParticipada.Documento == ParticipadaPrincipal.Documento)
                    {
                        // Caso Tr que participa y es marcado como Tr, tiene que salir en la primer fila del TR que se declara   
                        Dictionary<string, string> listaClavesFilaPersona = ObtenerClavesPersonaFisica(persona, infoOwnerParti.Participacion, listaClavesFilaPersonas[indexFilaPersonas], esCapital);
                        indexFilaPersonas++;
                        foreach (KeyValuePair<string, string> clave in listaClavesFilaPersona)
                        {
                            // Dictionary.Add throws if the key is already set, so every row slot
                            // used in one call must have its own distinct keys.
                            listaClavesResultantes.Add(clave.Key, clave.Value);
                        }

                    }
                    else
                    {
                        // Si no es la Misma Participada Principal para evitar que el TR crie loop y salga en la misma posicion
                        if (infoOwnerParti.Participacion.SociedadParticipada != ParticipadaPrincipal || (infoOwnerParti.Participacion.SociedadParticipada == ParticipadaPrincipal && infoOwnerParti.Participacion.SociedadParticipada.SociedadesParticipadas.Count > 0))
                            parEmpresas.Add(new KeyValuePair<int, InfoOwnerParticipacion>(infoOwnerParti.Nivel, infoOwnerParti));
                        //Tratar las relaciones con un TR o Relaciones en donde la Sociedad participa a si misma
                        Dictionary<string, string> listaClavesFilaParticipacion = ObtenerClavesParticipacion(infoOwnerParti, listaClavesParticipaciones[indexFilaParticipaciones], esCapital);
                        indexFilaParticipaciones++;
                        foreach (KeyValuePair<string, string> clave in listaClavesFilaParticipacion)
                        {
                            listaClavesResultantes.Add(clave.Key, clave.Value);
                        }
                    }
                }
            }
            // OrderBy is stable, so rows of equal level keep the order in which the persons and
            // their participations were walked.
            foreach (KeyValuePair<int, InfoOwnerParticipacion> par in parEmpresas.OrderBy(x => x.Key))
            {
                // Each company row records the document of the owning person, the level, and the
                // data of the participated company of that participation.
                Dictionary<string, string> listaClavesFilaEmpresa = ObtenerClavesSociedad(par.Value.OwnerTR, par.Value.Nivel, par.Value.Participacion.SociedadParticipada, listaClavesEmpresas[indexFilaEmpresas]);
                indexFilaEmpresas++;
                foreach (KeyValuePair<string, string> clave in listaClavesFilaEmpresa)
                {
                    listaClavesResultantes.Add(clave.Key, clave.Value);
                }
            }
            return listaClavesResultantes;
        }
        /// <summary>
        /// Builds a natural person from a row of nine keys: seven identity fields, then the direct
        /// and indirect percentages. It returns null only when none of the nine keys exists. The
        /// percentage keys count for that presence test but are read by the caller, not here.
        /// </summary>
        private Sociedad DamePersonaFisicaApartirDeClaves(Dictionary<string, string> listaClavesDeposito, List<string> listaClavesFilaTitularReal)
        {
            string claveFilaDenominacion = listaClavesFilaTitularReal[0];
            string claveFilaPais = listaClavesFilaTitularReal[1];
            string claveFilaTipoDocumento = listaClavesFilaTitularReal[2];
            string claveFilaDocumento = listaClavesFilaTitularReal[3];
            string claveFilaFechaNacimiento = listaClavesFilaTitularReal[4];
            string claveFilaNacionalidad = listaClavesFilaTitularReal[5];
            string claveFilaResidencia = listaClavesFilaTitularReal[6];
            string claveFilaPorcentajeDirecto = listaClavesFilaTitularReal[7];
            string claveFilaPorcentajeIndirecto = listaClavesFilaTitularReal[8];
            if (!listaClavesDeposito.ContainsKey(claveFilaDenominacion) &&
                !listaClavesDeposito.ContainsKey(claveFilaPais) &&
                !listaClavesDeposito.ContainsKey(claveFilaTipoDocumento) &&
                !listaClavesDeposito.ContainsKey(claveFilaDocumento) &&
                !listaClavesDeposito.ContainsKey(claveFilaFechaNacimiento) &&
                !listaClavesDeposito.ContainsKey(claveFilaNacionalidad) &&
                !listaClavesDeposito.ContainsKey(claveFilaResidencia) &&
                !listaClavesDeposito.ContainsKey(claveFilaPorcentajeDirecto) &&
                !listaClavesDeposito.ContainsKey(claveFilaPorcentajeIndirecto))
            {
                return null;
            }
            // The object is marked as a natural person and principal participant but not as
            // assimilated, which is how these rows differ from the assimilated ones.
            Sociedad titularReal = new Sociedad()
            {
                EsPersonaFisica = true,
                EsParticipantePrincipal = true
            };
            string claveValor;
            // Each present non-null value is trimmed before it is stored, so documents match the
            // later lookups without surrounding spaces.
            if (listaClavesDeposito.TryGetValue(claveFilaDenominacion, out claveValor))
            {
                if (claveValor != null)
                    titularReal.Denominacion = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaPais, out claveValor))
            {
                if (claveValor != null)
                    titularReal.PaisExpedicion = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaTipoDocumento, out claveValor))
            {
                if (claveValor != null)
                    titularReal.TipoDocumento = claveValor.Trim(); 
            }
            if (listaClavesDeposito.TryGetValue(claveFilaDocumento, out claveValor))
            {
                if (claveValor != null)
                    titularReal.Documento = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaFechaNacimiento, out claveValor))
            {
               
                if (claveValor!=null)
                {
                    DateTime fechaNacimiento;
                    // The birth date is parsed with the current culture. A value that fails to
                    // parse leaves the field unset without any incidence.
                    if (DateTime.TryParse(claveValor, out fechaNacimiento))
                        titularReal.FechaNacimiento = fechaNacimiento;
                }
                   
            }
            if (listaClavesDeposito.TryGetValue(claveFilaNacionalidad, out claveValor))
            {
                if (claveValor!=null)
                    titularReal.Nacionalidad = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaResidencia, out claveValor))
            {
                if (claveValor!=null)
                    titularReal.Residencia = claveValor.Trim();
            }
            return titularReal;
        }

        /// <summary>
        /// Builds a company from a row of nine keys: owner document, level, name, country, document
        /// type, document, nationality, registered address and the registration or LEI value. It
        /// returns null only when none of the nine keys exists.
        /// </summary>
        private Sociedad DameEmpresaApartirDeClaves(Dictionary<string, string> listaClavesDeposito, List<string> listaClavesFilaempresa)
        {
            string claveFilaDocumentoTR = listaClavesFilaempresa[0];
            string claveFilaNivel = listaClavesFilaempresa[1];
            string claveFilaDenominacion = listaClavesFilaempresa[2];
            string claveFilaPais = listaClavesFilaempresa[3];
            string claveFilaTipoDocumento = listaClavesFilaempresa[4];
            string claveFilaDocumento = listaClavesFilaempresa[5];
            string claveFilaNacionalidad = listaClavesFilaempresa[6];
            string claveFilaDomicilio = listaClavesFilaempresa[7];
            string claveFilaLEI = listaClavesFilaempresa[8];
            if (!listaClavesDeposito.ContainsKey(claveFilaDocumentoTR) &&
                !listaClavesDeposito.ContainsKey(claveFilaNivel) &&
                !listaClavesDeposito.ContainsKey(claveFilaDenominacion) &&
                !listaClavesDeposito.ContainsKey(claveFilaPais) &&
                !listaClavesDeposito.ContainsKey(claveFilaTipoDocumento) &&
                !listaClavesDeposito.ContainsKey(claveFilaDocumento) &&
                !listaClavesDeposito.ContainsKey(claveFilaNacionalidad) &&
                !listaClavesDeposito.ContainsKey(claveFilaDomicilio) &&
                !listaClavesDeposito.ContainsKey(claveFilaLEI))
            {
                return null;
            }
            // The owner document and the level keys count for the presence test but are not stored
            // on the company. LlenarSociedades reads the owner document again from the row.
            Sociedad empresa = new Sociedad()
            {
                EsPersonaFisica = false,
                EsParticipantePrincipal = false
            };
            string claveValor;
            if (listaClavesDeposito.TryGetValue(claveFilaDenominacion, out claveValor))
            {
                if (claveValor != null)
                    empresa.Denominacion = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaPais, out claveValor))
            {
                if (claveValor!=null)
                    empresa.PaisExpedicion = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaTipoDocumento, out claveValor))
            {
                if (claveValor!=null)
                    empresa.TipoDocumento = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaDocumento, out claveValor))
            {
                if (claveValor!=null)
                    empresa.Documento = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaNacionalidad, out claveValor))
            {
                if (claveValor!=null)
                    empresa.Nacionalidad = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaDomicilio, out claveValor))
            {
                if (claveValor!=null)
                    empresa.DomicilioSocial = claveValor.Trim();
            }
            if (listaClavesDeposito.TryGetValue(claveFilaLEI, out claveValor))
            {
                if (claveValor!=null)
                    empresa.DatosRegistralesLEI = claveValor.Trim();
            }
            return empresa;
        }
        /// <summary>
        /// Builds the declared company from six keys. The fixed defaults set it as the principal
        /// participated company at level 1, and the three registration keys are alternatives.
        /// </summary>
        private Sociedad DameDeclaranteApartirDeClaves(Dictionary<string, string> listaClavesDeposito, List<string> listaClavesDeclarada)
        {
            string claveFilaDenominacion = listaClavesDeclarada[0];
            string claveFilaDocumento = listaClavesDeclarada[1];
            string claveFilaDomicilio = listaClavesDeclarada[2];
            string claveFilaLeiRegistroMercantil = listaClavesDeclarada[3];
            string claveFilaLeiJustiziaPaz = listaClavesDeclarada[4];
            string claveFilaLeiEntidadNegocios = listaClavesDeclarada[5];
            // Country, nationality and document type are fixed here rather than read from the
            // deposit. The deposit supplies only name, document, address and the registration
            // value.
            Sociedad declarante = new Sociedad()
            {
                EsPersonaFisica = false,
                EsParticipantePrincipal = false,
                EsParticipadaPrincipal = true,
                Nivel = 1,
                PaisExpedicion = "ES",
                Nacionalidad = "ES",
                TipoDocumento = "2"
            };

            string claveValor;
            if (listaClavesDeposito.TryGetValue(claveFilaDenominacion, out claveValor))
            {
                if (claveValor != null)
                    declarante.Denominacion = claveValor;
            }
            if (listaClavesDeposito.TryGetValue(claveFilaDocumento, out claveValor))
            {
                if (claveValor != null)
                    declarante.Documento = claveValor;
            }
            if (listaClavesDeposito.TryGetValue(claveFilaDomicilio, out claveValor))
            {
                if (claveValor != null)
                    declarante.DomicilioSocial = claveValor;
            }
            // The first registration key with a non-null value wins, in the order given by the
            // layout list. When all three are missing or null, the company document is used
            // instead.
            if (listaClavesDeposito.TryGetValue(claveFilaLeiRegistroMercantil, out claveValor) && claveValor != null)
            {
                declarante.DatosRegistralesLEI = claveValor;
            }
            else if (listaClavesDeposito.TryGetValue(claveFilaLeiJustiziaPaz, out claveValor) && claveValor != null)
            {
                declarante.DatosRegistralesLEI = claveValor;
            }
            else if (listaClavesDeposito.TryGetValue(claveFilaLeiEntidadNegocios, out claveValor) && claveValor != null)
            {
                declarante.DatosRegistralesLEI = claveValor;
            }
            else
            {
                declarante.DatosRegistralesLEI = declarante.Documento;
            }
            return declarante;
        }

        /// <summary>
        /// Builds one person row. Identity fields map to their keys with null written as "".
        /// Percentages are added only when a participation is given, and a zero or null percentage
        /// is written as "" rather than "0.00".
        /// </summary>
        private Dictionary<string, string> ObtenerClavesPersonaFisica(Sociedad tr, Participacion participacionDeclarada, List<string> listaClavesFilaTitularReal,bool esCapital)
        {
            string claveFilaDenominacion = listaClavesFilaTitularReal[0];
            string claveFilaDPais = listaClavesFilaTitularReal[1];
            string claveFilaTipoDocumento = listaClavesFilaTitularReal[2];
            string claveFilaDocumento = listaClavesFilaTitularReal[3];
            string claveFilaFechaNacimiento = listaClavesFilaTitularReal[4];
            string claveFilaNacionalidad = listaClavesFilaTitularReal[5];
            string claveFilaResidencia = listaClavesFilaTitularReal[6];
            string claveFilaPorcentajeDirecto = listaClavesFilaTitularReal[7];
            string claveFilaPorcentajeIndirecto = listaClavesFilaTitularReal[8];
            Dictionary<string, string> listaClavesFilaPersona = new Dictionary<string, string>()
            {
                [claveFilaDenominacion] = tr.Denominacion!=null ? tr.Denominacion : "",
                [claveFilaDPais] = tr.PaisExpedicion!=null ? tr.PaisExpedicion : "",
                [claveFilaTipoDocumento] = tr.TipoDocumento!=null ? tr.TipoDocumento : "",
                [claveFilaDocumento] = tr.Documento!= null ?tr.Documento : "",
                [claveFilaFechaNacimiento] = tr.FechaNacimiento!=null ? tr.FechaNacimiento.Value.ToString("dd.MM.yyyy") :"",
                [claveFilaNacionalidad] = tr.Nacionalidad!=null ? tr.Nacionalidad : "",
                [claveFilaResidencia] = tr.Residencia!=null ? tr.Residencia : "",
            };
            // With a null participation the two percentage keys are left out of the row entirely,
            // not written as empty strings.
            if (participacionDeclarada != null)
            {
                if (esCapital)
                {
                    // F2 with the invariant culture always uses a dot and two decimals, for
                    // example 37.5 gives "37.50", whatever the machine's culture.
                    if (participacionDeclarada.CapitalPorcentajeParticipacionDirecta != null)
                        listaClavesFilaPersona[claveFilaPorcentajeDirecto] = participacionDeclarada.CapitalPorcentajeParticipacionDirecta == 0 ? "" : participacionDeclarada.CapitalPorcentajeParticipacionDirecta.Value.ToString("F2", System.Globalization.CultureInfo.InvariantCulture);
                    else
                        listaClavesFilaPersona[claveFilaPorcentajeDirecto] = ""; 
                    if (participacionDeclarada.CapitalPorcentajeParticipacionIndirectaDeclarado != null)
                        listaClavesFilaPersona[claveFilaPorcentajeIndirecto] = participacionDeclarada.CapitalPorcentajeParticipacionIndirectaDeclarado == 0 ? "" : participacionDeclarada.CapitalPorcentajeParticipacionIndirectaDeclarado.Value.ToString("F2", System.Globalization.CultureInfo.InvariantCulture);
                    else
                        listaClavesFilaPersona[claveFilaPorcentajeIndirecto] = ""; 
                }
                else
                {
                    // For voting rights the direct value comes from
                    // DerechoDeVotoOCapitalPorcentajeParticipacionDirecta, a different property
                    // from the one LLenarPersonasFisicas sets for voting rights.
                    if (participacionDeclarada.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta != null)
                        listaClavesFilaPersona[claveFilaPorcentajeDirecto] = participacionDeclarada.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta == 0 ? "" : participacionDeclarada.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value.ToString("F2", System.Globalization.CultureInfo.InvariantCulture);
                    else
                        listaClavesFilaPersona[claveFilaPorcentajeDirecto] = "";
                    if (participacionDeclarada.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != null)
                        listaClavesFilaPersona[claveFilaPorcentajeIndirecto] = participacionDeclarada.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado == 0 ? "" : participacionDeclarada.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.Value.ToString("F2", System.Globalization.CultureInfo.InvariantCulture);
                    else
                        listaClavesFilaPersona[claveFilaPorcentajeIndirecto] = ""; 
                }
            }
            return listaClavesFilaPersona;
        }
        /// <summary>
        /// Builds one company row from the owning person's document, the level and the company's
        /// own data. Every null text field becomes "", and the level is written with int.ToString.
        /// </summary>
        private Dictionary<string, string> ObtenerClavesSociedad(Sociedad tr, int nivel, Sociedad empresa, List<string> listaClavesFila)
        {
            string claveFilaDocumentoTR = listaClavesFila[0];
            string claveFilaNivel = listaClavesFila[1];
            string claveFilaDenominacion = listaClavesFila[2];
            string claveFilaPais = listaClavesFila[3];
            string claveFilaTipoDocumento = listaClavesFila[4];
            string claveFilaDocumento = listaClavesFila[5];
            string claveFilaNacionalidad = listaClavesFila[6];
            string claveFilaDomicilioSocial = listaClavesFila[7];
            string claveFilaLEI = listaClavesFila[8];
            Dictionary<string, string> listaClavesFilaEmpresa = new Dictionary<string, string>()
            {
                [claveFilaDocumentoTR] = tr.Documento!=null ? tr.Documento : "",
                [claveFilaNivel] = nivel.ToString(),
                [claveFilaDenominacion] = empresa.Denominacion!=null ? empresa.Denominacion : "",
                [claveFilaPais] = empresa.PaisExpedicion!=null ? empresa.PaisExpedicion : "",
                [claveFilaTipoDocumento] = empresa.TipoDocumento!=null ? empresa.TipoDocumento : "",
                [claveFilaDocumento] = empresa.Documento!=null ? empresa.Documento : "",
                [claveFilaNacionalidad] = empresa.Nacionalidad!=null ? empresa.Nacionalidad : "",
                [claveFilaDomicilioSocial] = empresa.DomicilioSocial!=null ? empresa.DomicilioSocial : "",
                [claveFilaLEI] = empresa.DatosRegistralesLEI!=null ? empresa.DatosRegistralesLEI : "",
            };
            return listaClavesFilaEmpresa;
        }
        /// <summary>
        /// Builds one participation row of four keys: owner document, participant document,
        /// participated document and the direct percentage for the chosen kind. A zero or null
        /// percentage becomes "".
        /// </summary>
        private Dictionary<string, string> ObtenerClavesParticipacion(InfoOwnerParticipacion infoOwnerParti, List<string> listaClavesFila, bool esCapital)
        {
            string claveFilaTR = listaClavesFila[0];
            string claveFilaParticipante = listaClavesFila[1];
            string claveFilaParticipada = listaClavesFila[2];
            string claveFilaPorcentaje = listaClavesFila[3];
            Dictionary<string, string> listaClavesFilaParticipacion = new Dictionary<string, string>()
            {
                [claveFilaTR] = infoOwnerParti.OwnerTR.Documento!=null ? infoOwnerParti.OwnerTR.Documento : "",
                [claveFilaParticipante] = infoOwnerParti.Participacion.SociedadParticipante.Documento!=null ? infoOwnerParti.Participacion.SociedadParticipante.Documento : "",
                [claveFilaParticipada] = infoOwnerParti.Participacion.SociedadParticipada.Documento!=null ? infoOwnerParti.Participacion.SociedadParticipada.Documento : "",
            };
            // The capital branch formats CapitalPorcentajeParticipacionDirecta. The voting branch
            // formats the combined voting-or-capital property, the same one used for person rows.
            if (esCapital)
            {
                if (infoOwnerParti.Participacion.CapitalPorcentajeParticipacionDirecta != null)
                    listaClavesFilaParticipacion[claveFilaPorcentaje] = infoOwnerParti.Participacion.CapitalPorcentajeParticipacionDirecta.Value == 0 ? "" : infoOwnerParti.Participacion.CapitalPorcentajeParticipacionDirecta.Value.ToString("F2", System.Globalization.CultureInfo.InvariantCulture);
                else
                    listaClavesFilaParticipacion[claveFilaPorcentaje] = ""; 
            }
            else
            {
                if (infoOwnerParti.Participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta != null)
                    listaClavesFilaParticipacion[claveFilaPorcentaje] = infoOwnerParti.Participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value == 0 ? "" : infoOwnerParti.Participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value.ToString("F2", System.Globalization.CultureInfo.InvariantCulture);
                else
                    listaClavesFilaParticipacion[claveFilaPorcentaje] = ""; 
            }
            return listaClavesFilaParticipacion;
        }

        /// <summary>
        /// Companies are registered before the participations that refer to them, so the
        /// participation lookups can find companies from the same pass.
        /// </summary>
        private bool LlenarSociedadesyParticipacionesCapital(Dictionary<string, string> listaClavesDeposito)
        {
            List<List<string>> listaClavesEmpresas = ListasClavesPaginasTR.DameClavesSociedadesCapital();
            if (!LlenarSociedades(listaClavesDeposito,listaClavesEmpresas, true))
                return false;
            List<List<string>> listaClavesParticipaciones = ListasClavesPaginasTR.DameClavesParticipacionesCapital();
            if (!LlenarParticipaciones(listaClavesDeposito,listaClavesParticipaciones, true))
                return false;
            return true;
        }
        private bool LlenarSociedadesyParticipacionesVoto(Dictionary<string, string> listaClavesDeposito)
        {
            List<List<string>> listaClavesEmpresas = ListasClavesPaginasTR.DameClavesSociedadesDerechoVoto();
            if (!LlenarSociedades(listaClavesDeposito,listaClavesEmpresas, false))
                return false;
            List<List<string>> listaClavesParticipaciones = ListasClavesPaginasTR.DameClavesParticipacionesDerechoVoto();
            if (!LlenarParticipaciones(listaClavesDeposito, listaClavesParticipaciones, false))
                return false;
            return true;
        }
        /// <summary>
        /// Registers each non-empty company row. It warns when the row's owner document is missing
        /// or does not match a registered entity, and keeps the first company for a repeated
        /// document. Only an empty company document aborts, with false; every other problem just
        /// adds an incidence.
        /// </summary>
        private bool LlenarSociedades(Dictionary<string, string> listaClavesDeposito, List<List<string>> listaClavesEmpresas, bool esCapital)
        {
            string mensaje = esCapital ? "Sociedades con participaciones en el capital" : "Sociedades con participaciones por derechos de voto";
            foreach (List<string> listaClavesFilaempresa in listaClavesEmpresas)
            {
                Sociedad empresa = DameEmpresaApartirDeClaves(listaClavesDeposito, listaClavesFilaempresa);
                if (empresa == null)
                    continue;
                // The company document is required. A row that has only, for example, an owner
                // document aborts the whole fill here.
                if (string.IsNullOrWhiteSpace(empresa.Documento))
                {
                    AddError(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "DocumentoVacio", mensaje +  " "  + empresa.TipoParticipante + " " + empresa.Denominacion + ": El documento no puede estar vacío.");
                    return false;
                }
                string claveFilaDocumentoTr = listaClavesFilaempresa[0];
                // When the key is absent, TryGetValue leaves claveValor null, so the lookup block
                // below is skipped and only the missing-owner warning is recorded.
                if (!listaClavesDeposito.TryGetValue(claveFilaDocumentoTr, out string claveValor) || string.IsNullOrEmpty(claveValor))
                {
                    AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "FaltaDocumentoTR", mensaje + " " + empresa.TipoParticipante + " " + empresa.Documento + ": No se ha especificado el documento del titular real. No se ha podido asociar la empresas con ninguna persona física");
                }
                if (!string.IsNullOrEmpty(claveValor))
                {
                    // The owner is looked up by document only; the empty name means only the
                    // document is meant to match. A missing owner is only reported; the company is
                    // still added and not linked to anyone here.
                    Sociedad participante = BuscarSociedad(claveValor, "");
                    if (participante == null)
                        AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "TitularRealNoEspecificado", mensaje  + " " + empresa.TipoParticipante + " " + empresa.Documento + ": El titular real con documento " + claveValor + " no se ha especificado como persona física.");
                }
                // Companies are deduplicated by document alone. The first one registered, for
                // example from the capital pass, is kept even when a later row has different data.
                Sociedad empresaExistente = BuscarSociedad(empresa.Documento, "");
                if (empresaExistente != null)
                {
                    if (!empresaExistente.MismaEmpresa(empresa))
                        AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "EmpresaDuplicada", mensaje + " " + empresa.TipoParticipante + " " + empresa.Documento + ": Ya existe una empresa con el mismo documento pero con datos diferentes. Se ha añadido la primera empresa");
                }
                else
                {
                    AddSociedad(empresa);
                }
            }
            
            return true;
        }
        /// <summary>
        /// Reads each participation row. Every missing or unknown document and every out-of-range
        /// percentage becomes a warning, and a link is created only when the owner, the participant
        /// and the participated company are all found. It always returns true.
        /// </summary>
        private bool LlenarParticipaciones(Dictionary<string, string> listaClavesDeposito, List<List<string>> listaClavesParticipaciones, bool esCapital)
        {
            string mensaje = esCapital ? "Participaciones en el capital" : "Participaciones de derechos de voto";
            int contadorFilasConDatos = 0;
            foreach (List<string> listaClavesParticipacionTitularParticipanteParticipada in listaClavesParticipaciones)
            {
                // A row is skipped only when none of its four keys is present. A row with even one
                // key counts as having data.
                if (!(listaClavesDeposito.ContainsKey(listaClavesParticipacionTitularParticipanteParticipada[0]) ||
                    listaClavesDeposito.ContainsKey(listaClavesParticipacionTitularParticipanteParticipada[1]) ||
                    listaClavesDeposito.ContainsKey(listaClavesParticipacionTitularParticipanteParticipada[2]) ||
                    listaClavesDeposito.ContainsKey(listaClavesParticipacionTitularParticipanteParticipada[3]))
                    )
                    continue;
                // The counter numbers only rows with data, starting at 1, so messages refer to
                // that position. For example, if only the first and third slots are filled, they
                // are reported as rows 1 and 2.
                contadorFilasConDatos++;
                string claveFilaDocumentoTr = listaClavesParticipacionTitularParticipanteParticipada[0];
                string claveFilaDocumentoParticipante = listaClavesParticipacionTitularParticipanteParticipada[1]; 
                string claveFilaDocumentoParticipada = listaClavesParticipacionTitularParticipanteParticipada[2];
                string claveFilaPorcentajeParticipacion = listaClavesParticipacionTitularParticipanteParticipada[3]; 
                if (!listaClavesDeposito.TryGetValue(claveFilaDocumentoTr, out string claveValorDocumentoTr) || string.IsNullOrEmpty(claveValorDocumentoTr))
                {
                    AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "FaltaDocumentoTR", mensaje + ". No se ha especificado el documento del titular real en la fila " + contadorFilasConDatos + ".");
                }
                if (!listaClavesDeposito.TryGetValue(claveFilaDocumentoParticipante, out string claveValorDocumentoParticipante) || string.IsNullOrEmpty(claveValorDocumentoParticipante))
                {
                    AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "FaltaDocumentoParticipante", mensaje + ". No se ha especificado el documento de la empresa participante en la fila " + contadorFilasConDatos + ".");
                }
                if (!listaClavesDeposito.TryGetValue(claveFilaDocumentoParticipada, out string claveValorDocumentoParticipada) || string.IsNullOrEmpty(claveValorDocumentoParticipada))
                {
                    AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "FaltaDocumentoParticipada", mensaje + ". No se ha especificado el documento de la empresa participada en la fila " + contadorFilasConDatos + ".");
                }
                if (!listaClavesDeposito.TryGetValue(claveFilaPorcentajeParticipacion, out string claveValorPorcentajeParticipacion) || string.IsNullOrEmpty(claveValorPorcentajeParticipacion))
                {
                    AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "FaltaPorcentajeParticipacion", mensaje + ". No se ha especificado el porcentaje de participación de la empresa participada en la fila " + contadorFilasConDatos + ".");
                }
                // The percentage stays 0 when the value is missing. A value outside (0, 100] is
                // warned about but still stored below if the link is created.
                double porcentaje = 0;
                if (!string.IsNullOrEmpty(claveValorPorcentajeParticipacion))
                {
                    porcentaje = Utiles.Cadena2double(claveValorPorcentajeParticipacion);
                    if (porcentaje <=0 || porcentaje > 100)
                        AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "PorcentajeInvalido", mensaje + ". El porcentaje de participación directa debe ser mayor de 0 y menor o igual a 100 en la fila " + contadorFilasConDatos + ".");
                }
                Sociedad participanteTR = null;
                if (!string.IsNullOrEmpty(claveValorDocumentoTr))
                {
                    participanteTR = BuscarSociedad(claveValorDocumentoTr, "");
                    if (participanteTR == null)
                        AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "TitularRealNoEspecificado", mensaje + ". El titular real con documento " + claveValorDocumentoTr + " de la fila " + contadorFilasConDatos + " no se ha especificado.");
                }
                Sociedad empresaParticipante = null;
                if (!string.IsNullOrEmpty(claveValorDocumentoParticipante))
                {
                    empresaParticipante = BuscarSociedad(claveValorDocumentoParticipante, "");
                    if (empresaParticipante == null)
                        AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "EmpresaParticipanteNoEspecificada", mensaje + ". La empresa participante con documento " + claveValorDocumentoParticipante + " de la fila " + contadorFilasConDatos + " no se ha especificado.");
                }
                Sociedad empresaParticipada = null;
                if (!string.IsNullOrEmpty(claveValorDocumentoParticipada))
                {
                    empresaParticipada = BuscarSociedad(claveValorDocumentoParticipada, "");
                    if (empresaParticipada == null)
                        AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "EmpresaParticipadaNoEspecificada", mensaje + ". La empresa participada con documento " + claveValorDocumentoParticipada + " de la fila " + contadorFilasConDatos + " no se ha especificado.");
                }
                // All three entities must exist for a link to be made. A row with any missing
                // document or unknown entity ends here after its warnings.
                if (participanteTR != null && empresaParticipante != null && empresaParticipada != null)
                {
                    // Selects registered companies with the participant's document that already
                    // hold a participation in the participated company and have at least one
                    // participant whose document differs from the owner's. If any exist, this row
                    // adds no new link.
                    List<Sociedad> empresasParticipantes = Empresas.Where(e => e.Documento == empresaParticipante.Documento
                    && e.Participadas.Any(s => s.SociedadParticipada.Documento == empresaParticipada.Documento)).ToList().Where(e => e.Participantes.Any(s => s.SociedadParticipante.Documento != participanteTR.Documento)).ToList();
                    if (empresasParticipantes.Count > 0)
                    {
                        foreach (var item in empresasParticipantes)
                        {
                            Participacion participacionExistente = item.Participadas.FirstOrDefault(s => s.SociedadParticipada.Documento == empresaParticipada.Documento);
                            if (participacionExistente != null)
                            {
                                // The stored capital percentage, with null as 0, is compared to
                                // the row's value with a tolerance of 0.0001. For example 30
                                // against 30.00005 raises no warning, while 30 against 30.5 does.
                                // The first value is kept either way.
                                if (Math.Abs((participacionExistente.CapitalPorcentajeParticipacionDirecta ?? 0) - Utiles.Cadena2double(claveValorPorcentajeParticipacion)) > 0.0001)
                                    AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "ParticipacionDiferente", mensaje + ". La empresa participante "+ empresaParticipante.Documento + "  de la fila " + contadorFilasConDatos + " ya tiene una participación en la empresa " + empresaParticipada.Documento + " con un titular real diferente. Se ha añadido el primer porcentaje.");
                            }
                        }
                        continue;
                    }
                    Participacion participacionNueva;
                    // When the participant document equals the owner's, the owner entity itself
                    // holds the participation; otherwise the participant company does.
                    if (empresaParticipante.Documento == participanteTR.Documento)
                        participacionNueva = participanteTR.GetOrAddParticipada(empresaParticipada);
                    else
                        participacionNueva = empresaParticipante.GetOrAddParticipada(empresaParticipada);
                    // Only the field for the chosen kind is set, so the capital and voting passes
                    // can fill the two percentages of the same participation object.
                    if (esCapital)
                        participacionNueva.CapitalPorcentajeParticipacionDirecta = porcentaje;
                    else
                        participacionNueva.DerechoDeVotoPorcentajeParticipacionDirecta = porcentaje;
                }
            }
            return true;
            
        }
        /// <summary>
        /// Loads the natural-person rows of one kind. It registers or reuses each person, makes
        /// sure it has a participation in ParticipadaPrincipal, and stores the row's direct and
        /// indirect percentages in the capital or voting fields. An empty document aborts with
        /// false.
        /// </summary>
        private bool LLenarPersonasFisicas(Dictionary<string, string> listaClavesDeposito, List<List<string>> listaClavesTitularesReales, bool esCapital)
        {
            foreach (List<string> listaClavesFilaTitularReal in listaClavesTitularesReales)
            {
                Sociedad titularReal = DamePersonaFisicaApartirDeClaves(listaClavesDeposito, listaClavesFilaTitularReal);
                if (titularReal == null)
                    continue;
                // A row with any key present but a blank document aborts the fill. Persons from
                // earlier rows stay registered.
                if(string.IsNullOrWhiteSpace(titularReal.Documento))
                {
                    AddError(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "DocumentoVacio", titularReal.TipoParticipante + " " + titularReal.Denominacion + ": El documento no puede estar vacío.");
                    return false;
                }
                // Matching on document or name lets the voting-rights pass reuse a person already
                // loaded by the capital pass, so both sets of percentages end up on one object.
                Sociedad tituarealExistente = BuscarSociedad(titularReal.Documento, titularReal.Denominacion);
                if (tituarealExistente != null)
                {
                    if (!tituarealExistente.MismaPersona(titularReal))
                        AddAviso(IncidenciaInfoParticipaciones.TipoIncidencia.Aviso, "PersonaDuplicada", titularReal.TipoParticipante + " " + titularReal.Documento + ": Ya existe una persona física con el documento " + titularReal.Documento + " o con denominación " + titularReal.Denominacion + " con datos diferentes. Se ha añadido la primera persona física");
                    titularReal = tituarealExistente;
                }
                else
                {
                    AddSociedad(titularReal);
                }
                Participacion participacionTitularReal;
                // An existing link to the principal company is reused, so the second pass updates
                // the same participation instead of creating another.
                Participacion participacionExistente = titularReal.GetParticipadaPrincipal();
                if (participacionExistente != null)
                    participacionTitularReal = participacionExistente;
                else
                    participacionTitularReal = titularReal.GetOrAddParticipada(ParticipadaPrincipal);
                string claveFilaPorcentajeParticipacionDirecta = listaClavesFilaTitularReal[7];
                // The return value is ignored; a missing key leaves the out string null, which the
                // next check treats like an empty value.
                listaClavesDeposito.TryGetValue(claveFilaPorcentajeParticipacionDirecta, out string claveValorPorcentajeParticipacionDirecta);
                if (!string.IsNullOrEmpty(claveValorPorcentajeParticipacionDirecta))
                {
                    double porcentaje = Utiles.Cadena2double(claveValorPorcentajeParticipacionDirecta);
                    // A zero percentage leaves the field untouched, so a value set by an earlier
                    // row for the same person is not cleared.
                    if (porcentaje != 0)
                    {
                        if (esCapital)
                            participacionTitularReal.CapitalPorcentajeParticipacionDirecta = porcentaje;
                        else
                            participacionTitularReal.DerechoDeVotoPorcentajeParticipacionDirecta = porcentaje;
                    }
                    
                }
                string claveFilaPorcentajeParticipacionIndirecta = listaClavesFilaTitularReal[8];
                listaClavesDeposito.TryGetValue(claveFilaPorcentajeParticipacionIndirecta, out string claveValorPorcentajeIndirectoDeclarado);
                if (!string.IsNullOrEmpty(claveValorPorcentajeIndirectoDeclarado))
                {
                    // The indirect value goes into the "declared" indirect field for the chosen
                    // kind. As with the direct value, zero or empty input leaves it unchanged.
                    double porcentaje = Utiles.Cadena2double(claveValorPorcentajeIndirectoDeclarado);
                    if (porcentaje != 0)
                    {
                        if (esCapital)
                            participacionTitularReal.CapitalPorcentajeParticipacionIndirectaDeclarado = porcentaje;
                        else
                            participacionTitularReal.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado = porcentaje;
                    }
                }
            }
            return true;
        }
    }
}
