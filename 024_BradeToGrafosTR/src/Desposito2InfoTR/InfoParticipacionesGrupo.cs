/*
 * Builds a group ownership graph from a flat dictionary that maps deposit keys to values.
 * LlenarInfo clears the graph and stores the dictionary, adds the dominant company read from three
 * fixed keys, then walks positional key rows. For each row it creates or reuses a participated and
 * a participant Sociedad and links them through a Participacion carrying direct and indirect
 * percentages. Fill problems collect in _erroresLlenado. Validar, which reads the dictionary
 * stored by LlenarInfo, fills Avisos and _erroresValidacion. ObtenerClavesPersonaFisicaCapital
 * goes the other way, turning a participant back into key/value pairs.
 */
using BradeTo.GrafosTR.Deposito2InfoTR;
using BradeTo.GrafosTR.Estructuras;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;


namespace BradeTo.GrafosTR.Desposito2InfoTR
{
    /// <summary>
    /// Node storage and lookup (ClearNodes, AddSociedad, BuscarSociedad, NodeCount, Sociedades,
    /// ParticipantePrincipal) come from InfoParticipaciones; this class adds reading those nodes
    /// from deposit keys and keeping message lists.
    /// </summary>
    public class InfoParticipacionesGrupo : InfoParticipaciones
    {
        /// <summary>
        /// Holds the dictionary from the last LlenarInfo call; Validar only checks that it is
        /// non-empty, so calling Validar before any fill always yields the missing-key-list
        /// warning.
        /// </summary>
        private Dictionary<string, string> _listaClavesDeposito;

        /// <summary>
        /// Returns the live list, which every Validar call clears and refills; warnings never
        /// change Validar's result.
        /// </summary>
        public List<string> Avisos { get { return _avisos; } }
        /// <summary>
        /// Cleared at the start of each LlenarInfo; receives messages from the dominant step and
        /// from every skipped or conflicting row.
        /// </summary>
        private readonly List<string> _erroresLlenado = new List<string>();
        private readonly List<string> _erroresValidacion = new List<string>();
        private readonly List<string> _avisos = new List<string>();

        /// <summary>
        /// True when the company has at least one participant; Participantes must not be null,
        /// since Any on a null sequence throws ArgumentNullException.
        /// </summary>
        public bool EsParticipadaDeParticipantes(Sociedad empresa)
        {
            return empresa.Participantes.Any();
        }
        /// <summary>
        /// The three warning checks never fail validation; only a company whose ValidarGrupo
        /// returns false does.
        /// </summary>
        public bool Validar()
        {
            _avisos.Clear();
            _erroresValidacion.Clear();
            if (_listaClavesDeposito == null || _listaClavesDeposito.Count == 0)
            {
                _avisos.Add("No se ha proporcionado una lista de claves válida para generar el InfoTR.");
            }
            if (NodeCount == 0)
            {
                _avisos.Add("No se han indicado participantes.");
            }
            if (ParticipantePrincipal == null)
            {
                _avisos.Add("No se ha indicado la empresa dominante.");
            }
            // Stops at the first failing company, so only that company's errors are copied and
            // later companies are not checked.
            foreach (Sociedad s in Sociedades)
            {
                if (!s.ValidarGrupo())
                {
                    _erroresValidacion.AddRange(s.ErroresValidacion);
                    return false;
                }
            }
            // Reached only when every company passed; the list was cleared above and nothing was
            // added, so this returns true.
            return _erroresValidacion.Count == 0;
        }

        public bool LlenarInfo(Dictionary<string, string> listaClavesDeposito)
        {
            // Clearing first keeps a second fill from merging with the graph of the previous one.
            ClearNodes();
            _erroresLlenado.Clear();
            _listaClavesDeposito = listaClavesDeposito;
            // A null or empty dictionary is not a fill error: it returns true with an empty graph,
            // and Validar then reports the warnings.
            if (_listaClavesDeposito == null || _listaClavesDeposito.Count == 0)
            {
                return true;
            }

            // The dominant company is added first, so later rows whose document and name match it
            // reuse that node through BuscarSociedad.
            if (!LlenarSociedadDominante(_listaClavesDeposito)) return false;
            if (!LlenarParticipaciones(_listaClavesDeposito)) return false;

            return true;
        }
        private bool LlenarParticipaciones(Dictionary<string, string> listaClavesDeposito)
        {
            // Each inner list is one positional row: 0-4 describe the participant, 5 holds the
            // indirect percentage key, 6-8 the participated company and 9 the direct percentage
            // key. esCapital is true, so percentages go to the capital fields.
            List<List<string>> listaClavesParticipantes = ListasClavesPaginasConso.DameClavesParticipantes();
            if (!LlenarParticipaciones(listaClavesDeposito, listaClavesParticipantes, true)) return false;
            return true;
        }


        private bool LlenarSociedadDominante(Dictionary<string, string> listaClavesDeposito)
        {
            // The three literal keys are passed as the name, document and LEI keys, in that order.
            Sociedad sociedadDominante = DameParticipanteDominante(listaClavesDeposito, "1020", "1010", "1009");
            if (sociedadDominante != null)
            {
                // The bool result is ignored; errors are read from ErroresValidacion instead, and
                // any of them abort the fill before participant rows are read.
                sociedadDominante.ValidarGrupo();
                if (sociedadDominante.ErroresValidacion.Count > 0)
                {
                    _erroresLlenado.AddRange(sociedadDominante.ErroresValidacion);
                    return false;
                }
                AddSociedad(sociedadDominante);
            }
            return true;
        }

        /// <summary>
        /// Reads positions 6 (document), 7 (LEI) and 8 (name) of a row, which must have at least 10
        /// entries or the indexers below throw. Returns null only when none of the three keys
        /// exists. A key present with a null value leaves that field unset.
        /// </summary>
        private Sociedad DameParticipadaApartirDeClaves(Dictionary<string, string> listaClavesDeposito, List<string> listaClavesFilaTitularReal)
        {
            string clavePersonaFisica = listaClavesFilaTitularReal[6];
            string claveLEI = listaClavesFilaTitularReal[7];
            string claveEmpresa = listaClavesFilaTitularReal[8];


            if (!listaClavesDeposito.ContainsKey(clavePersonaFisica) &&
                !listaClavesDeposito.ContainsKey(claveLEI) &&
                !listaClavesDeposito.ContainsKey(claveEmpresa))
            {
                return null;
            }




            Sociedad sociedad = new Sociedad();
            if (listaClavesDeposito.TryGetValue(clavePersonaFisica, out string valorPersonaFisica))
            {
                if (valorPersonaFisica != null)
                {
                    sociedad.Documento = valorPersonaFisica;
                }
            }
            if (listaClavesDeposito.TryGetValue(claveLEI, out string valorLEI))
            {
                if (valorLEI != null)
                {
                    sociedad.DatosRegistralesLEI = valorLEI;
                }
            }

            if (listaClavesDeposito.TryGetValue(claveEmpresa, out string valorEmpresa))
            {
                if (valorEmpresa != null)
                {
                    sociedad.Denominacion = valorEmpresa;
                }
            }
            return sociedad;
        }


        /// <summary>
        /// Like the participated reader but on positions 0-4, also setting Residencia from the
        /// country key and TipoDependencia. The presence test covers only positions 0-2, so a row
        /// whose only keys are country or dependency type returns null.
        /// </summary>
        private Sociedad DameParticipanteApartirDeClaves(Dictionary<string, string> listaClavesDeposito, List<string> listaClavesFilaTitularReal)
        {
            string clavePersonaFisica = listaClavesFilaTitularReal[0];
            string claveLEI = listaClavesFilaTitularReal[1];
            string claveEmpresa = listaClavesFilaTitularReal[2];
            string clavePais = listaClavesFilaTitularReal[3];
            string claveTipoDependencia = listaClavesFilaTitularReal[4];


            if (!listaClavesDeposito.ContainsKey(clavePersonaFisica) &&
                !listaClavesDeposito.ContainsKey(claveLEI) &&
                !listaClavesDeposito.ContainsKey(claveEmpresa))
            {
                return null;
            }

            Sociedad sociedad = new Sociedad();
            if (listaClavesDeposito.TryGetValue(clavePersonaFisica, out string valorPersonaFisica))
            {
                if (valorPersonaFisica != null)
                {
                    sociedad.Documento = valorPersonaFisica;
                }
            }
            if (listaClavesDeposito.TryGetValue(claveLEI, out string valorLEI))
            {
                if (valorLEI != null)
                {
                    sociedad.DatosRegistralesLEI = valorLEI;
                }
            }

            if (listaClavesDeposito.TryGetValue(claveEmpresa, out string valorEmpresa))
            {
                if (valorEmpresa != null)
                {
                    sociedad.Denominacion = valorEmpresa;
                }
            }

            if (listaClavesDeposito.TryGetValue(clavePais, out string valorPais))
            {
                if (valorPais != null)
                {
                    sociedad.Residencia = valorPais;
                }
            }
            if (listaClavesDeposito.TryGetValue(claveTipoDependencia, out string valorTipoDependencia))
            {
                if (valorTipoDependencia != null)
                {
                    sociedad.TipoDependencia = valorTipoDependencia;
                }
            }
            return sociedad;
        }


        /// <summary>
        /// Reads a nine-position company row and returns null only when none of the nine keys
        /// exists. The personality-type and legal-form keys count toward that test but are not
        /// copied, and the residence key is written to DomicilioSocial.
        /// </summary>
        private Sociedad DameEmpresaApartirDeClaves(Dictionary<string, string> listaClavesDeposito, List<string> listaClavesFilaEmpresa)
        {
            string claveTipoPersonalidad = listaClavesFilaEmpresa[0];      //0 "Tipo de personalidad"
            string claveFormaJuridica = listaClavesFilaEmpresa[1];         //1 "Forma jurídica"
            string claveDenominacion = listaClavesFilaEmpresa[2];          //2 "Denominación o Razón social"
            string clavePaisExpedicion = listaClavesFilaEmpresa[3];        //3 "País o lugar de expedición del documento"
            string claveTipoDocumentoIdentidad = listaClavesFilaEmpresa[4];//4 "Tipo de documento de identidad"
            string claveDocumentoIdentidad = listaClavesFilaEmpresa[5];    //5 "Número de documento de identidad"
            string claveNacionalidad = listaClavesFilaEmpresa[6];          //6 "Nacionalidad"
            string claveResidencia = listaClavesFilaEmpresa[7];            //7 "Residencia"
            string claveDatosRegistralesLEI = listaClavesFilaEmpresa[8];   //8 "Datos registrales, en su caso"

            if (!listaClavesDeposito.ContainsKey(claveTipoPersonalidad) &&
                !listaClavesDeposito.ContainsKey(claveFormaJuridica) &&
                !listaClavesDeposito.ContainsKey(claveDenominacion) &&
                !listaClavesDeposito.ContainsKey(clavePaisExpedicion) &&
                !listaClavesDeposito.ContainsKey(claveTipoDocumentoIdentidad) &&
                !listaClavesDeposito.ContainsKey(claveDocumentoIdentidad) &&
                !listaClavesDeposito.ContainsKey(claveNacionalidad) &&
                !listaClavesDeposito.ContainsKey(claveResidencia) &&
                !listaClavesDeposito.ContainsKey(claveDatosRegistralesLEI))
            {
                return null;
            }


            // Always marked as not a natural person; fields whose key is missing or null stay at
            // their defaults.
            Sociedad sociedad = new Sociedad
            {
                EsPersonaFisica = false
            };

            string valor;

            // 2. Denominación o Razón Social
            if (listaClavesDeposito.TryGetValue(claveDenominacion, out valor) && valor != null)
            {
                sociedad.Denominacion = valor;
            }

            // 3. País de expedición del documento
            if (listaClavesDeposito.TryGetValue(clavePaisExpedicion, out valor) && valor != null)
            {
                sociedad.PaisExpedicion = valor;
            }

            // 4. Tipo de documento de identidad
            if (listaClavesDeposito.TryGetValue(claveTipoDocumentoIdentidad, out valor) && valor != null)
            {
                sociedad.TipoDocumento = valor;
            }

            // 5. Número de documento de identidad
            if (listaClavesDeposito.TryGetValue(claveDocumentoIdentidad, out valor) && valor != null)
            {
                sociedad.Documento = valor;
            }

            // 6. Nacionalidad
            if (listaClavesDeposito.TryGetValue(claveNacionalidad, out valor) && valor != null)
            {
                sociedad.Nacionalidad = valor;
            }

            // 7. Residencia / Domicilio
            if (listaClavesDeposito.TryGetValue(claveResidencia, out valor) && valor != null)
            {
                sociedad.DomicilioSocial = valor;
            }

            // 8. Datos registrales o LEI
            if (listaClavesDeposito.TryGetValue(claveDatosRegistralesLEI, out valor) && valor != null)
            {
                sociedad.DatosRegistralesLEI = valor;
            }

            return sociedad;
        }

        /// <summary>
        /// Never returns null: even when none of the three keys exists, a Sociedad flagged as
        /// principal and not a natural person comes back with its data fields unset.
        /// </summary>
        private Sociedad DameParticipanteDominante(Dictionary<string, string> listaClaves, string claveDenominacion, string claveDoc, string claveLEI)
        {

            Sociedad sociedad = new Sociedad
            {
                EsPersonaFisica = false,
                EsParticipantePrincipal = true
            };

            if (listaClaves.TryGetValue(claveDenominacion, out string valorDenominacion) && valorDenominacion != null)
            {
                sociedad.Denominacion = valorDenominacion;
            }
            if (listaClaves.TryGetValue(claveDoc, out string valorDocumento) && valorDocumento != null)
            {
                sociedad.Documento = valorDocumento;
            }
            if (listaClaves.TryGetValue(claveLEI, out string valorLEI) && valorLEI != null)
            {
                sociedad.DatosRegistralesLEI = valorLEI;
            }

            return sociedad;
        }

        /// <summary>
        /// Builds keys for one natural-person capital row of nine positions. Null text fields
        /// become empty strings, and a birth date of 5 March 1980 becomes "05.03.1980". If two
        /// positions share a key, the later initializer entry overwrites the earlier one without
        /// throwing.
        /// </summary>
        private Dictionary<string, string> ObtenerClavesPersonaFisicaCapital(Sociedad participante, List<string> listaClavesFilaTitularReal)
        {
            string claveDenominacion = listaClavesFilaTitularReal[0];
            string clavePaisExpedicion = listaClavesFilaTitularReal[1];
            string claveTipoDocumento = listaClavesFilaTitularReal[2];
            string claveDocumento = listaClavesFilaTitularReal[3];
            string claveFechaNacimiento = listaClavesFilaTitularReal[4];
            string claveNacionalidad = listaClavesFilaTitularReal[5];
            string claveResidencia = listaClavesFilaTitularReal[6];
            string clavePorcentajeCapitalDirecta = listaClavesFilaTitularReal[7];
            string clavePorcentajeCapitalIndirecta = listaClavesFilaTitularReal[8];

            Dictionary<string, string> listaClaves = new Dictionary<string, string>
            {
                [claveDenominacion] = participante.Denominacion ?? "",
                [clavePaisExpedicion] = participante.PaisExpedicion ?? "",
                [claveTipoDocumento] = participante.TipoDocumento ?? "",
                [claveDocumento] = participante.Documento ?? "",
                [claveFechaNacimiento] = participante.FechaNacimiento?.ToString("dd.MM.yyyy") ?? "",
                [claveNacionalidad] = participante.Nacionalidad ?? "",
                [claveResidencia] = participante.Residencia ?? ""
            };
            // Only the first participation in a company flagged EsParticipadaPrincipal is used; if
            // there is none, both percentage keys are left out of the result entirely rather than
            // set to empty.
            Participacion item = participante.Participadas.FirstOrDefault(s => s.SociedadParticipada.EsParticipadaPrincipal);
            if (item != null)
            {
                if (item.CapitalPorcentajeParticipacionDirecta != null)
                {
                    // Zero is written as an empty string; 12.5 becomes "12.50", and the invariant
                    // culture keeps the decimal point whatever the thread culture.
                    listaClaves[clavePorcentajeCapitalDirecta] = (item.CapitalPorcentajeParticipacionDirecta == 0 ? "" : item.CapitalPorcentajeParticipacionDirecta.Value.ToString("F2", CultureInfo.InvariantCulture));
                }
                else
                {
                    listaClaves[clavePorcentajeCapitalDirecta] = "";
                }
                if (item.CapitalPorcentajeParticipacionIndirectaDeclarado != null)
                {
                    listaClaves[clavePorcentajeCapitalIndirecta] = item.CapitalPorcentajeParticipacionIndirectaDeclarado == 0 ? "" : item.CapitalPorcentajeParticipacionIndirectaDeclarado.Value.ToString("F2", CultureInfo.InvariantCulture);
                }
                else
                {
                    listaClaves[clavePorcentajeCapitalIndirecta] = "";
                }
            }

            return listaClaves;
        }


        /// <summary>
        /// esCapital chooses between capital and voting-rights fields. A row with missing keys or
        /// no document and name adds an error and is skipped. Only a conflicting duplicate returns
        /// false, so a true result can still come with errors in _erroresLlenado.
        /// </summary>
        public bool LlenarParticipaciones(Dictionary<string, string> listaClavesDeposito, List<List<string>> listaClavesParticipantes, bool esCapital)
        {
            foreach (List<string> listaClavesParticipacion in listaClavesParticipantes)
            {
                Sociedad sociedadParticipada = DameParticipadaApartirDeClaves(listaClavesDeposito, listaClavesParticipacion);
                if (sociedadParticipada == null)
                {
                    _erroresLlenado.Add("No se ha podido obtener la sociedad participada a partir de las claves proporcionadas.");
                    continue;
                }
                // Documento is tested only for null while Denominacion is tested for whitespace,
                // so an empty-string document counts as present.
                if (sociedadParticipada.Documento == null && string.IsNullOrWhiteSpace(sociedadParticipada.Denominacion))
                {
                    _erroresLlenado.Add("No se ha especificado el documento ni la denominación de la sociedad participada.");
                    continue;
                }

                // Validation errors are recorded but the row is not skipped; the company is still
                // looked up and added.
                sociedadParticipada.ValidarGrupo();
                if (sociedadParticipada.ErroresValidacion.Count > 0)
                {
                    _erroresLlenado.AddRange(sociedadParticipada.ErroresValidacion);
                }

                // A match found by document and name must also agree exactly (ordinal comparison)
                // on document, name and LEI. Otherwise the whole fill stops with false, and the
                // nodes added up to that point stay in the graph.
                Sociedad yaExisteParticipada = BuscarSociedad(sociedadParticipada.Documento, sociedadParticipada.Denominacion);
                if (yaExisteParticipada != null)
                {
                    if (yaExisteParticipada.Documento != sociedadParticipada.Documento || yaExisteParticipada.Denominacion != sociedadParticipada.Denominacion || yaExisteParticipada.DatosRegistralesLEI != sociedadParticipada.DatosRegistralesLEI)
                    {
                        // The existing Sociedad is concatenated directly, so the text shown
                        // depends on its ToString.
                        _erroresLlenado.Add("Ya existe un participante con el documento " + yaExisteParticipada + "  pero con datos diferentes. Debe introducir los mismos datos (Denominación, LEI.)");
                        return false;
                    }
                    // Reusing the existing node lets one company appear in many rows while the
                    // graph keeps it as a single node with several links.
                    sociedadParticipada = yaExisteParticipada;
                }
                else
                {
                    // The participated node is added before the participant is read, so a later
                    // skip for the participant leaves this node in the graph with no link.
                    AddSociedad(sociedadParticipada);
                }

                Sociedad sociedadParticipante = DameParticipanteApartirDeClaves(listaClavesDeposito, listaClavesParticipacion);
                if (sociedadParticipante == null)
                {
                    _erroresLlenado.Add("No se ha podido obtener la sociedad participante a partir de las claves proporcionadas.");
                    continue;
                }
                if (sociedadParticipante.Documento == null && string.IsNullOrWhiteSpace(sociedadParticipante.Denominacion))
                {
                    _erroresLlenado.Add("No se ha especificado el documento ni la denominación de la sociedad participante.");
                    continue;
                }
                // Same duplicate rule as for the participated company; a participant may also
                // match the participated node or the dominant company.
                Sociedad yaExisteParticipante = BuscarSociedad(sociedadParticipante.Documento, sociedadParticipante.Denominacion);

                if (yaExisteParticipante != null)
                {
                    if (yaExisteParticipante.Documento != sociedadParticipante.Documento || yaExisteParticipante.Denominacion != sociedadParticipante.Denominacion || yaExisteParticipante.DatosRegistralesLEI != sociedadParticipante.DatosRegistralesLEI)
                    {
                        _erroresLlenado.Add("Ya existe un participante con el documento " + yaExisteParticipante + "  pero con datos diferentes. Debe introducir los mismos datos (Denominación, LEI.)");
                        return false;
                    }
                    sociedadParticipante = yaExisteParticipante;
                }
                else
                {
                    AddSociedad(sociedadParticipante);
                }


                // One Participacion exists per participant/participated pair, so a repeated pair
                // in another row updates the same object and later values overwrite earlier ones.
                Participacion participacion = sociedadParticipante.GetOrAddParticipada(sociedadParticipada);

                // Position 9 holds the direct percentage key. A missing key, empty value or value
                // parsed as 0 leaves the field as it was, null for a new link; if "25" parses to
                // 25 with esCapital true, CapitalPorcentajeParticipacionDirecta becomes 25.
                string claveParticipacionDirecta = listaClavesParticipacion[9];
                listaClavesDeposito.TryGetValue(claveParticipacionDirecta, out string valueParticipacionDirerecta);
                if (!String.IsNullOrEmpty(valueParticipacionDirerecta))
                {
                    double participacionDirecta = Utiles.Cadena2double(valueParticipacionDirerecta);
                    if (participacionDirecta != 0)
                    {
                        if (esCapital)
                        {
                            participacion.CapitalPorcentajeParticipacionDirecta = participacionDirecta;
                        }
                        else
                        {
                            participacion.DerechoDeVotoPorcentajeParticipacionDirecta = participacionDirecta;
                        }
                    }
                }

                // Position 5 holds the declared indirect percentage, handled with the same
                // skip-on-empty-or-zero rule and stored in the Declarado fields.
                string claveParticipacionIndirecta = listaClavesParticipacion[5];
                listaClavesDeposito.TryGetValue(claveParticipacionIndirecta, out string valueParticipacionIndirecta);
                if (!String.IsNullOrEmpty(valueParticipacionIndirecta))
                {
                    double participacionIndirecta = Utiles.Cadena2double(valueParticipacionIndirecta);
                    if (participacionIndirecta != 0)
                    {
                        if (esCapital)
                        {
                            participacion.CapitalPorcentajeParticipacionIndirectaDeclarado = participacionIndirecta;
                        }
                        else
                        {
                            participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado = participacionIndirecta;
                        }
                    }
                }
            }

            // Reached after all rows, including those skipped with continue.
            return true;
        }
    }
}
