/*
 * Models a natural person or a company as a node in a graph of shareholdings. Participacion
 * objects link a participant to the company it holds, and the GetOrAdd methods store each link in
 * both the owner's Participadas list and the held company's Participantes list. The INode
 * implementation exposes those two lists as children and parents. Validar and ValidarGrupo clear
 * and refill ErroresValidacion from catalog lookups and rules tied to the "ES" country code.
 * MismaPersona and MismaEmpresa decide whether two records describe the same entity, using a loose
 * text comparison for free-text fields.
 */
using Galvelor.GARRATRA.Utiles;
using System;
using System.Collections.Generic;
using System.Linq;

namespace BradeTo.GrafosTR.Estructuras
{
    public class Sociedad : INode<Sociedad, Participacion>
    {
        public bool ParticipacionIndirectaCapitalIntroducidaIgualCalculada = false;
        public bool ParticipacionIndirectaVotoIntroducidaIgualCalculada = false;
        /// <summary>
        /// Both link lists start empty rather than null, so the GetOrAdd methods can search and
        /// append without null checks.
        /// </summary>
        public Sociedad()
        {
            Participantes = new List<Participacion>();
            Participadas = new List<Participacion>();
        }

        public string PaisExpedicion { get; set; } = string.Empty; 
        public string TipoDocumento { get; set; } = string.Empty;
        public string Documento { get; set; }

        public bool EsPersonaFisica { get; set; }
        public string Denominacion { get; set; }
        public List<Participacion> Participantes { get; set; }
        public List<Participacion> Participadas { get; set; }

        /// <summary>
        /// Joins Documento and Denominacion with a hyphen, so "B1" and "Foo" give "B1-Foo"; a null
        /// Documento concatenates as empty, giving "-Foo".
        /// </summary>
        public string GetGUID()
        {
            return Documento + "-" + Denominacion;
        }

        /// <summary>
        /// Returns the link from this entity to the given held company, creating it when absent; a
        /// null argument throws.
        /// </summary>
        public Participacion GetOrAddParticipada(Sociedad sociedadParticipada)
        {
            if (sociedadParticipada == null)
                throw new ArgumentNullException(nameof(sociedadParticipada), "La sociedad participada no puede ser nula.");

            // Links are matched by Documento, not by reference, so two distinct objects with the
            // same Documento resolve to the same existing link.
            var participacion = Participadas.FirstOrDefault(p => p.SociedadParticipada.Documento == sociedadParticipada.Documento);
            if (participacion == null)
            {
                participacion = new Participacion()
                {
                    SociedadParticipante = this,
                    SociedadParticipada = sociedadParticipada
                };
                // The new link goes into both lists so the graph can be walked downward from the
                // owner and upward from the held company.
                Participadas.Add(participacion);
                sociedadParticipada.Participantes.Add(participacion);
                return participacion;
            }
            else
                return participacion;
        }
        
        /// <summary>
        /// Runs the same Documento lookup as GetOrAddParticipada but never creates a link; it
        /// returns null when none exists.
        /// </summary>
        public Participacion GetParticipacionDeParticipada(Sociedad sociedadParticipada)
        {
            if (sociedadParticipada == null)
                throw new ArgumentNullException(nameof(sociedadParticipada), "La sociedad participada no puede ser nula.");
            var participacion = Participadas.FirstOrDefault(p => p.SociedadParticipada.Documento == sociedadParticipada.Documento);
            if (participacion != null)
                return participacion;
            else
                return null;
        }
        /// <summary>
        /// Mirrors GetOrAddParticipada from the held company's side: it matches on the
        /// participant's Documento and registers a new link in both lists.
        /// </summary>
        public Participacion GetOrAddParticipante(Sociedad sociedadParticipante)
        {
            if (sociedadParticipante == null)
                throw new ArgumentNullException(nameof(sociedadParticipante), "La sociedad participante no puede ser nula.");
            var participacion = Participantes.FirstOrDefault(p => p.SociedadParticipante.Documento == sociedadParticipante.Documento);
            if (participacion == null)
            {
                participacion = new Participacion()
                {
                    SociedadParticipante = sociedadParticipante,
                    SociedadParticipada = this
                };
                Participantes.Add(participacion);
                sociedadParticipante.Participadas.Add(participacion);
                return participacion;
            }
            else
                return participacion;
        }
        /// <summary>
        /// Returns the first outgoing link whose target is flagged EsParticipadaPrincipal, or null
        /// if there is none.
        /// </summary>
        public Participacion GetParticipadaPrincipal()
        {
            return Participadas.FirstOrDefault(s => s.SociedadParticipada.EsParticipadaPrincipal);
        }
        /// <summary>
        /// Returns the first incoming link whose source is flagged EsParticipantePrincipal, or null
        /// if there is none.
        /// </summary>
        public Participacion GetParticipantePrincipal()
        {
            return Participantes.FirstOrDefault(s => s.SociedadParticipante.EsParticipantePrincipal);
        }

        public string Nacionalidad { get; set; }
        public string Residencia { get; set; } = string.Empty;
        public bool EsAsimilado { get; set; }
        public bool EsParticipantePrincipal { get; set; }
        public bool EsParticipadaPrincipal { get; set; }
        public List<string> ErroresValidacion { get; set; } = new List<string>();

        public List<string> ErroresLlenado { get; set; } = new List<string>();

        public DateTime? FechaNacimiento { get; set; }
        public string DomicilioSocial { get; set; }
        public string DatosRegistralesLEI { get; set; }

        public int Nivel { get; set; }
        /// <summary>
        /// EsPersonaFisica is checked first, so a natural person reads "Persona Física" even if
        /// EsParticipadaPrincipal is also set.
        /// </summary>
        public string TipoParticipante
        {
            get
            {
                if (EsPersonaFisica)
                    return "Persona Física";
                if (EsParticipadaPrincipal)
                    return "Empresa Declarante";
                return "Empresa";
            }
        }

        /// <summary>
        /// Rebuilds ErroresValidacion on each call but leaves ErroresLlenado untouched. Any entry
        /// left in ErroresLlenado still makes the result false.
        /// </summary>
        public bool Validar()
        {
            ErroresValidacion.Clear();
            if (EsPersonaFisica)
            {
                ValidarPersonaFisica();
            }
            else
            {
                ValidarEmpresa();
            }
            return ErroresValidacion.Count == 0 && ErroresLlenado.Count == 0;
        }
        /// <summary>
        /// Requires exact equality of the identity fields, birth date and residence, and compares
        /// only Denominacion loosely. Two unset values of the same field compare equal.
        /// </summary>
        public bool MismaPersona(Sociedad otro)
        {
            if (otro == null)
                return false;
            if (this.Documento != otro.Documento)
                return false;
            if (this.PaisExpedicion != otro.PaisExpedicion)
                return false;
            if (this.TipoDocumento != otro.TipoDocumento)
                return false;
            if (this.Nacionalidad != otro.Nacionalidad)
                return false;
            if (this.FechaNacimiento != otro.FechaNacimiento)
                return false;
            if (this.Residencia != otro.Residencia)
                return false;
            if (!ComparaLaxo(this.Denominacion, otro.Denominacion))
                return false;

            return true;
        }
        /// <summary>
        /// Like MismaPersona but without birth date and residence; it adds loose comparison of
        /// DomicilioSocial and DatosRegistralesLEI.
        /// </summary>
        public bool MismaEmpresa(Sociedad otro)
        {
            if (otro == null)
                return false;
            if (this.Documento != otro.Documento)
                return false;
            if (this.PaisExpedicion != otro.PaisExpedicion)
                return false;
            if (this.TipoDocumento != otro.TipoDocumento)
                return false;
            if (this.Nacionalidad != otro.Nacionalidad)
                return false;
            if (!ComparaLaxo(this.Denominacion, otro.Denominacion))
                return false;
            if (!ComparaLaxo(this.DomicilioSocial, otro.DomicilioSocial))
                return false;
            if (!ComparaLaxo(this.DatosRegistralesLEI, otro.DatosRegistralesLEI))
                return false;

            return true;
        }
        /// <summary>
        /// Two blank values match, and a blank value never matches a non-blank one.
        /// </summary>
        private bool ComparaLaxo(string uno, string otro)
        {
            if (string.IsNullOrWhiteSpace(uno) && string.IsNullOrWhiteSpace(otro))
                return true;
            if (string.IsNullOrWhiteSpace(uno)) return false;
            if (string.IsNullOrWhiteSpace(otro)) return false;

            // Drops dots, spaces, commas, slashes and hyphens and upper-cases the rest, so "Grupo
            // S.L." and "GRUPO SL" both become "GRUPOSL" and compare equal.
            uno = uno.Replace(".", "").Replace(" ", "").Replace(",", "").Replace("/", "").Replace("-", "").ToUpper();
            otro = otro.Replace(".", "").Replace(" ", "").Replace(",", "").Replace("/", "").Replace("-", "").ToUpper();

            return uno.Equals(otro);
        }

        /// <summary>
        /// Appends one message per failed rule rather than stopping at the first, so a single
        /// record can report several errors.
        /// </summary>
        private void ValidarPersonaFisica()
        {
            if (string.IsNullOrWhiteSpace(Documento))
            {
                ErroresValidacion.Add($"Persona física {Denominacion}: El documento no puede estar vacío.");
                // Stops here because every later message identifies the person by Documento, which
                // is blank in this case.
                return;
            }
            if (string.IsNullOrWhiteSpace(Denominacion))
            {
                ErroresValidacion.Add($"Persona física {Documento}: La denominación no puede estar vacía.");
            }
            if (string.IsNullOrWhiteSpace(PaisExpedicion))
            {
                ErroresValidacion.Add($"Persona física {Documento}: El país de expedición del documento no puede estar vacío.");
            }
            if (string.IsNullOrWhiteSpace(TipoDocumento))
            {
                ErroresValidacion.Add($"Persona física {Documento}: El tipo de documento no puede estar vacío.");
            }
            if (FechaNacimiento == null)
            {
                ErroresValidacion.Add($"Persona física {Documento}: La fecha de nacimiento no puede estar vacía.");
            }
            if (string.IsNullOrWhiteSpace(Nacionalidad))
            {
                ErroresValidacion.Add($"Persona física {Documento}: La nacionalidad no puede estar vacía.");
            }
            if (string.IsNullOrWhiteSpace(Residencia))
            {
                ErroresValidacion.Add($"Persona física {Documento}: El país de residencia no puede estar vacío.");
            }
            // Splitting on commas with empty parts removed must give exactly two parts: "García
            // López, Ana" passes, "Ana García" gives one part, "A, B, C" gives three and "García,"
            // gives one.
            if (!string.IsNullOrWhiteSpace(Denominacion))
            {
                // Comprobamos si tiene el formato 'Apellidos, Nombre'
                var denominacionPartes = Denominacion.Trim().Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
                if (denominacionPartes.Length != 2)
                {
                    ErroresValidacion.Add($"Persona física {Documento}: La denominación debe tener el formato 'Apellidos, Nombre'.");
                }
            }
            // The country list serves the issuing-country, nationality and residence checks;
            // document types come from the natural-person catalog.
            List<string> paises = Paises.ObtenerPaises().Select(p => p.Codigo).ToList();
            List<string> tiposDocs = TiposDocumentos.ObtenerTiposDocumentosPersonaFisica().Select(t => t.Codigo).ToList();

            if (!string.IsNullOrWhiteSpace(PaisExpedicion) && !paises.Contains(PaisExpedicion))
            {
                ErroresValidacion.Add($"Persona física {Documento}: El país de expedición no es válido.");
            }
            
            // Tipo de documento 
            if (!string.IsNullOrWhiteSpace(TipoDocumento) && !tiposDocs.Contains(TipoDocumento))
            {
                ErroresValidacion.Add($"Persona física {Documento}: El tipo de documento no es válido.");
            }

            // Fecha de nacimiento
            if (FechaNacimiento.HasValue && (FechaNacimiento.Value < new DateTime(1900, 1, 1) || FechaNacimiento.Value.Year > DateTime.Now.Year))
            {
                // Only the year is compared against the current one, so any date up to the end of
                // this year passes, while anything before 1 January 1900 fails.
                ErroresValidacion.Add($"Persona física {Documento}: La fecha de nacimiento debe ser una fecha válida entre 1900 y el año actual.");
            }
            // Nacionalidad
            if (!string.IsNullOrWhiteSpace(Nacionalidad) && !paises.Contains(Nacionalidad))
            {
                ErroresValidacion.Add($"Persona física {Documento}: La nacionalidad no es válida.");
            }
            // Residencia
            if (!string.IsNullOrWhiteSpace(Residencia) && !paises.Contains(Residencia))
            {
                ErroresValidacion.Add($"Persona física {Documento}: La residencia no es válida.");
            }
            // Comprobaciones extra CIF/NIE/NIE si País de expedición del documento es “ES”
            if (!string.IsNullOrWhiteSpace(PaisExpedicion) && PaisExpedicion == "ES" && !string.IsNullOrWhiteSpace(TipoDocumento) )
            { 
                // Runs only when the issuing country is "ES" and a type is present; types 1 and 2
                // share the NIF check and type 3 uses the NIE check.
                string error = $"Persona física {Documento}: Si país de expedición del documento es  “ES”, el documento identificativo debe cumplir con el formato DNI, NIF o NIE, especificado en el tipo de documento.";
                // Any other type code matches no case, so no format check is done here; the "ES"
                // type rule below reports it instead.
                switch (TipoDocumento)
                {
                    case "1":
                        if (!NIF.Comprobar_NIF(Documento) ) ErroresValidacion.Add(error);
                        break;
                    case "2":
                        if (!NIF.Comprobar_NIF(Documento)) ErroresValidacion.Add(error);
                        break;
                    case "3":
                        if (!NIF.Comprobar_NIE(Documento)) ErroresValidacion.Add(error);
                        break;
                }   
            }
            // Validar combinación de ES en nacionalidad o residencia con país de expedición
            if (!string.IsNullOrWhiteSpace(Nacionalidad) && Nacionalidad == "ES" ||
                !string.IsNullOrWhiteSpace(Residencia) && Residencia == "ES")
            {
                // Operator precedence pairs each blank check with its own equality test. For
                // example, nationality "ES" with issuing country "FR" lands here even when
                // residence is "FR".
                if (string.IsNullOrWhiteSpace(PaisExpedicion) || PaisExpedicion != "ES")
                {
                    ErroresValidacion.Add($"Persona física {Documento}: Si la nacionalidad o residencia es 'ES', el país de expedición del documento debe ser 'ES'.");
                }
            }
            // Validar tipo de documento según país de expedición
            if (!string.IsNullOrWhiteSpace(PaisExpedicion) && PaisExpedicion == "ES" &&
                TipoDocumento != "1" && TipoDocumento != "2" && TipoDocumento != "3")
            {
                // Also fires when TipoDocumento is blank, alongside the empty-type message above.
                ErroresValidacion.Add($"Persona física {Documento}: Si el país de expedición es 'ES', el tipo de documento debe ser 1 (DNI), 2 (NIF) o 3 (NIE).");
            }
            // Any country other than "ES" requires type 4, 5 or 6, so a foreign document declared
            // as type 1 collects an error here.
            if (!string.IsNullOrWhiteSpace(PaisExpedicion) && PaisExpedicion != "ES" &&
                TipoDocumento != "4" && TipoDocumento != "5" && TipoDocumento != "6")
            {
                ErroresValidacion.Add($"Persona física {Documento}: Si el país de expedición no es 'ES', el tipo de documento debe ser 4 (TIN), 5 (Pasaporte) o 6 (Otro).");
            }            
        }

        /// <summary>
        /// Runs the company checks against the company document catalog; there are no birth-date or
        /// residence checks here, unlike the natural-person path.
        /// </summary>
        private void ValidarEmpresa()
        {
            string error = "";
            if (string.IsNullOrWhiteSpace(Documento))
            {
                // TipoParticipante yields "Empresa Declarante" or "Empresa" here, since this path
                // only runs for non-persons.
                error = $"{TipoParticipante} {Denominacion}: El documento no puede estar vacío.";                
                ErroresValidacion.Add(error);
                return;
            }
            // The declaring company passes once Documento is present; every remaining check
            // applies only to other companies.
            if (! EsParticipadaPrincipal ) { 
                if (string.IsNullOrWhiteSpace(Denominacion))
            {
                ErroresValidacion.Add($"Empresa {Documento}: La denominación no puede estar vacía.");
            }

            if (string.IsNullOrWhiteSpace(PaisExpedicion))
            {
                ErroresValidacion.Add($"Empresa {Documento}: El país de expedición del documento no puede estar vacío.");
            }
            if (string.IsNullOrWhiteSpace(TipoDocumento))
            {
                ErroresValidacion.Add($"Empresa {Documento}: El tipo de documento no puede estar vacío.");
            }

            if (string.IsNullOrWhiteSpace(Nacionalidad))
            {
                ErroresValidacion.Add($"Empresa {Documento}:La nacionalidad de la empresa no puede estar vacía.");
            }
            if (string.IsNullOrWhiteSpace(DomicilioSocial))
            {
                ErroresValidacion.Add($"Empresa {Documento}: El domicilio social de la empresa no puede estar vacío.");
            }
            if (string.IsNullOrWhiteSpace(DatosRegistralesLEI))
            {
                ErroresValidacion.Add($"Empresa {Documento}: Los datos registrales o LEI de la empresa no pueden estar vacíos.");
            }
            List<string> paises = Paises.ObtenerPaises().Select(p => p.Codigo).ToList();
            List<string> tiposDocs = TiposDocumentos.ObtenerTiposDocumentosEmpresa().Select(t => t.Codigo).ToList();
            // Validar País de expedición
           
            if (!string.IsNullOrWhiteSpace(PaisExpedicion) && !paises.Contains(PaisExpedicion))
            {
                ErroresValidacion.Add($"Empresa {Documento}:El país de expedición no es válido.");
            }
            
            // Validar Tipo de documento
            if (!string.IsNullOrWhiteSpace(TipoDocumento) && !tiposDocs.Contains(TipoDocumento))
            {
                ErroresValidacion.Add($"Empresa {Documento}: El tipo de documento no es válido.");
            }
            // Validar nacionalidad
            if (!string.IsNullOrWhiteSpace(Nacionalidad) && !paises.Contains(Nacionalidad))
            {
                ErroresValidacion.Add($"Empresa {Documento}: La nacionalidad no es válida.");
            }
            }
        }

        /// <summary>
        /// Returns 0 for any non-person before the null check, so a null argument throws only when
        /// this is a natural person. The result is the declared indirect capital percentage of the
        /// matching link, or 0; it is never null.
        /// </summary>
        public double? PorcentajeParticipacionIndirectaCapital(Sociedad sociedadParticipada)
        {
            if (!this.EsPersonaFisica)
                return 0;

            if (sociedadParticipada == null)
                throw new ArgumentNullException(nameof(sociedadParticipada), "La sociedad participada no puede ser nula.");
             
            // Unlike the GetOrAdd lookups, the link is matched by object reference, not by
            // Documento.
            var participacion = Participadas.FirstOrDefault(p => p.SociedadParticipada == sociedadParticipada);
            if (participacion != null)
            {
                if (participacion.CapitalPorcentajeParticipacionIndirectaDeclarado != null)
                    return participacion.CapitalPorcentajeParticipacionIndirectaDeclarado.Value;
            }
            return 0;
        }
        /// <summary>
        /// Same flow as the capital variant, reading the declared indirect voting percentage
        /// instead.
        /// </summary>
        public double? PorcentajeParticipacionIndirectaVoto(Sociedad sociedadParticipada)
        {
            if (!this.EsPersonaFisica)
                return 0;

            if (sociedadParticipada == null)
                throw new ArgumentNullException(nameof(sociedadParticipada), "La sociedad participada no puede ser nula.");

            var participacion = Participadas.FirstOrDefault(p => p.SociedadParticipada == sociedadParticipada);
            if (participacion != null)
            {
                if (participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != null)
                    return participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.Value;
            }
            return 0;
        }

        /// <summary>
        /// Group validation clears ErroresValidacion and, unlike Validar, ignores ErroresLlenado in
        /// its result. A missing Documento returns false at once; other failures are collected.
        /// </summary>
        public bool ValidarGrupo()
        {
            ErroresValidacion.Clear();
            string error = "";
            if (string.IsNullOrWhiteSpace(Documento))
            {
                if (EsParticipantePrincipal)
                    error = $"Empresa dominante: El documento no puede estar vacío.";
                else
                    error = $"Empresa {Denominacion}: El documento no puede estar vacío.";
                ErroresValidacion.Add(error);
                return false;
            }
            if (string.IsNullOrWhiteSpace(Denominacion))
            {
                if (EsParticipantePrincipal)
                    error = $"Empresa dominante: La denominación no puede estar vacía.";
                else
                    error = $"Empresa {Documento}: La denominación no puede estar vacía.";

                ErroresValidacion.Add(error);
            }
            // The dominant company is checked only for Documento and Denominacion; all other
            // companies must also have registry or LEI data.
            if (!EsParticipantePrincipal) { 
            if (string.IsNullOrWhiteSpace(DatosRegistralesLEI))
            {
                ErroresValidacion.Add($"Empresa {Documento}: Los datos registrales o LEI de la empresa no pueden estar vacíos.");
            }

            // The residence and dependency-type checks run only when the company is not listed as
            // its own participant, and then only for non-blank values.
            if (!Participantes.Any(p => p.SociedadParticipante == this))
            {
                List<string> paises = Paises.ObtenerPaises().Select(p => p.Codigo).ToList();                 
                    // Validar Residencia
                    if (!string.IsNullOrWhiteSpace(Residencia) && !paises.Contains(Residencia))
                    {
                        ErroresValidacion.Add($"Persona física {Documento}: La residencia no es válida.");
                    }                
                List<string> tiposDependecias = TiposDependecias.ObtenerTipos().Select(t => t.Codigo).ToList();

                    // Validar TipoDependecia
                    if (!string.IsNullOrWhiteSpace(TipoDependencia) && !tiposDependecias.Contains(TipoDependencia))
                    {
                        ErroresValidacion.Add($"Empresa {Documento}: El tipo de dependecia no es válido.");
                    }
                }
            }
            // Covers only errors gathered in this call, because the list was cleared at the start.
            return ErroresValidacion.Count == 0;

        }
        /// <summary>
        /// Renders as "Documento - Denominacion", e.g. "B1 - Foo".
        /// </summary>
        public override string ToString()
        {
            return $"{Documento} - {Denominacion}";
        }
        public List<Participacion> SociedadesParticipadas { get; set; } = new List<Participacion>();
        public string TipoDependencia { get; set; } = string.Empty;
        /// <summary>
        /// Downward edges in the graph are the holdings this entity owns, and upward edges are its
        /// owners.
        /// </summary>
        IList<Participacion> INode<Sociedad, Participacion>.Children => Participadas;
        IList<Participacion> INode<Sociedad, Participacion>.Parents => Participantes;
        /// <summary>
        /// Offers both Documento and Denominacion as identifiers, in that order.
        /// </summary>
        IEnumerable<string> INode<Sociedad, Participacion>.Ids => new List<string>() { this.Documento, this.Denominacion };
    }
}
