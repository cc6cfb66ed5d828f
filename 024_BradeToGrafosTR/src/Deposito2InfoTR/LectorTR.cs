/*
 * Builds an InfoTR for one reporting company and fiscal year from a flat dictionary of keyed
 * string values and an optional list of page images. DameInfoTR first registers the main company
 * under its CIF and reads the yes/no and date keys. If the company is not obliged to file, it
 * stops there. Otherwise it collects the companies named in the capital and voting keys, then the
 * declared owner stakes, the asimilados and the undeclared participant stakes, in that order.
 * Stakes that share participada and participante documents are either merged into one record or
 * flagged with TieneHermanos when their percentages disagree.
 */
using BradeTo.GrafosTR.Estructuras;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace BradeTo.GrafosTR.Deposito2InfoTR
{
    /// <summary>
    /// Devuelve la información de TR en función de los datos recibidos en el xml
    /// </summary>
    public class LectorTR
    {
        #region public

        /// <summary>
        /// Returns null and fills mensajeError when a yes/no or date key holds an invalid value or
        /// when any step throws. Otherwise it returns the populated InfoTR. The sociedades and
        /// participaciones are filled by the private helpers below, which change the InfoTR
        /// collections in place.
        /// </summary>
        public static InfoTR DameInfoTR(string RazonSocial, string CIF, int Ejercicio,
            Dictionary<string, string> listaClaves, XmlDocument xmlDoc, out string mensajeError, List<byte[]> imagenesTR)
        {
            // Stays empty on every successful return, so callers can test either a null result or
            // a non-empty message.
            mensajeError = "";
            try
            {
                InfoTR iTR = new InfoTR();

                iTR.NombreSociedadPrincipal = RazonSocial;
                iTR.NifSociedadPrincipal = CIF;
                iTR.Ejercicio = Ejercicio;
                // The main company goes into Sociedades first, keyed by its CIF. The later
                // sociedad passes skip documents already present, so this entry keeps RazonSocial
                // as its name even if the keys repeat that document. A null CIF makes
                // Dictionary.Add throw, and the catch turns that into a null result.
                Sociedad sP = new Sociedad { Denominacion = iTR.NombreSociedadPrincipal, Documento = iTR.NifSociedadPrincipal };
                //Añadimos a la lista de sociedades la entidad principal que presenta los TRs
                iTR.Sociedades.Add(sP.Documento, sP);

                // Key absent means false. "1" means true and "2" means false. Any other value,
                // such as "S" or "", aborts the whole read with a null result.
                iTR.ObligadaAPresentar = false;
                //Obligada a presentar TR
                string valor;
                if (listaClaves.TryGetValue(ListasClaves.ClaveObligadaAPresentar, out valor))
                {
                    if (valor == "1")//Si
                    {
                        iTR.ObligadaAPresentar = true;
                    }
                    else if (valor == "2")//No
                    {
                        iTR.ObligadaAPresentar = false;
                    }
                    else
                    {
                        mensajeError = "Valor de la clave ObligadaAPresentar no válido";
                        return null;
                    }
                }

                // Same three-way rule as ObligadaAPresentar: absent or "2" gives false, "1" gives
                // true, and anything else returns null with a message.
                iTR.PrimeraVez = false;
                //Primera vez
                if (listaClaves.TryGetValue(ListasClaves.ClavePrimeraVez, out valor))
                {
                    if (valor == "1")//Si
                    {
                        iTR.PrimeraVez = true;
                    }
                    else if (valor == "2")//No
                    {
                        iTR.PrimeraVez = false;
                    }
                    else
                    {
                        mensajeError = "Valor de la clave PrimeraVez no válido";
                        return null;
                    }
                }

                // Copied verbatim with no validation, and left empty when the key is missing.
                iTR.TipoActualizacion = string.Empty;
                //Tipo Actualizacion
                if (listaClaves.TryGetValue(ListasClaves.ClaveTipoActualizacion, out valor))
                {
                    iTR.TipoActualizacion = valor;
                }

                // new DateTime() is DateTime.MinValue, which stands for "no date" when the key is
                // absent.
                iTR.FechaReputacionCambioDatos = new DateTime();
                //Fecha Reputacion Cambio Datos
                if (listaClaves.TryGetValue(ListasClaves.ClaveFechaReputacionCambioDatos, out valor))
                {
                    // Only the length is checked. The text is read positionally as dd?mm?yyyy: day
                    // from chars 0-1, month from 3-4 and year from 6-9, so the separator chars at
                    // 2 and 5 can be anything. Non-digits or an impossible day or month make
                    // int.Parse or the DateTime constructor throw, and the catch reports that as a
                    // null result.
                    if (valor.Length == 10)
                    {
                        iTR.FechaReputacionCambioDatos = new DateTime(int.Parse(valor.Substring(6, 4)),
                            int.Parse(valor.Substring(3, 2)), int.Parse(valor.Substring(0, 2)));
                    }
                    else
                    {
                        mensajeError = "Valor de la clave FechaReputacionCambioDatos no válido";
                        return null;
                    }
                }

                //Páginas de los TR
                if (imagenesTR != null && imagenesTR.Count > 0)
                {
                    // A null or empty image list is accepted and leaves PaginasTR untouched.
                    iTR.PaginasTR.AddRange(imagenesTR);
                }


                // Companies that are not obliged to file get only the main company, the flags, the
                // date and the pages, with no stakes read at all.
                if (!iTR.ObligadaAPresentar)
                {
                    return iTR;
                }

                //Sociedades con participaciones en capital o dercho de voto
                DameSociedadesParticipacionCapital(iTR.Sociedades, listaClaves);
                // Both sociedad passes must run before the participantes passes below, because
                // DameParticipacionParticipantes resolves names and nationalities only from this
                // dictionary. Capital runs before voting, so on a repeated document the capital
                // keys' name and nationality are the ones kept.
                DameSociedadesParticipacionDerechoVoto(iTR.Sociedades, listaClaves);

                //Participaciones
                DameTituralesRealesParticipacionCapital(iTR.Participaciones, listaClaves, iTR.NombreSociedadPrincipal, iTR.NifSociedadPrincipal);
                // Capital runs first, so a voting stake for the same participante merges into the
                // existing capital record instead of creating a second one. Its voting fields are
                // filled in unless the two records disagree on a percentage.
                DameTitularesRealesParticipacionDerechoVoto(iTR.Participaciones, listaClaves, iTR.NombreSociedadPrincipal, iTR.NifSociedadPrincipal);
                //Asimilados
                iTR.Participaciones.AddRange(DameAsimilados(listaClaves, iTR.NombreSociedadPrincipal, iTR.NifSociedadPrincipal));

                //Titulares reales de los que no se dispone ni la estructura de la sociedad ni el % completo ni el TR
                DameParticipantesParticipacionCapital(iTR.Participaciones, listaClaves, iTR.Sociedades);
                // These undeclared stakes go through the same merge as the owner stakes, so they
                // can fill gaps in, or become siblings of, the records created above. Asimilados
                // were added without merging and can also be matched here when their documents
                // coincide.
                DameParticipantesParticipacionDerechoVoto(iTR.Participaciones, listaClaves, iTR.Sociedades);
                return iTR;
            }
            catch (Exception ex)
            {
                // Any exception from parsing, dictionary access or the helpers ends up here. Only
                // its message reaches the caller, and no partial InfoTR is returned.
                mensajeError = ex.Message;
                return null;
            }
        }

        #endregion

        #region private

        /// <summary>
        /// Añade al diccionario de sociedades las sociedades indicadas en claves de capital. Si la sociedad 
        /// ya existe no se añade
        /// </summary>
        /// <param name="sociedades"></param>
        /// <param name="claves"></param>
        /// <returns></returns>
        private static Dictionary<string, Sociedad> DameSociedadesParticipacionCapital(Dictionary<string, Sociedad> sociedades, Dictionary<string, string> claves)
        {
            // Each entry is a key triple: [0] name key, [1] document key and [2] nationality key.
            foreach (var clavesSociedad in ListasClaves.DameClavesSociedadesParticipacionCapital())
            {
                Sociedad sociedad = DameSociedad(claves, clavesSociedad[0], clavesSociedad[1], clavesSociedad[2]);
                // The first sociedad seen for a document wins, and later ones with the same
                // document are dropped, not merged.
                if (sociedad != null && !sociedades.ContainsKey(sociedad.Documento))
                {
                    sociedades.Add(sociedad.Documento, sociedad);
                }
            }

            // The dictionary is changed in place. The caller ignores this return value.
            return sociedades;
        }

        /// <summary>
        /// Añade al diccionario de sociedades las sociedades indicadas en claves de derecho a voto. Si la 
        /// sociedad ya existe no se añade
        /// </summary>
        /// <param name="sociedades"></param>
        /// <param name="claves"></param>
        /// <returns></returns>
        private static Dictionary<string, Sociedad> DameSociedadesParticipacionDerechoVoto(Dictionary<string, Sociedad> sociedades, Dictionary<string, string> claves)
        {
            // Identical to the capital pass but over the voting key triples. It runs second, so it
            // only adds documents the capital keys did not bring in.
            foreach (var clavesSociedad in ListasClaves.DameClavesSociedadesParticipacionDerechoVoto())
            {
                Sociedad sociedad = DameSociedad(claves, clavesSociedad[0], clavesSociedad[1], clavesSociedad[2]);
                if (sociedad != null && !sociedades.ContainsKey(sociedad.Documento))
                {
                    sociedades.Add(sociedad.Documento, sociedad);
                }
            }

            return sociedades;
        }

        /// <summary>
        /// Obtiene una sociedad desde las claves recibidas
        /// </summary>
        /// <param name="claves"></param>
        /// <param name="claveDenominacion"></param>
        /// <param name="claveDoc"></param>
        /// <param name="claveNacionalidad"></param>
        /// <returns></returns>
        private static Sociedad DameSociedad(Dictionary<string, string> claves, string claveDenominacion, string claveDoc, string claveNacionalidad)
        {
            // A sociedad exists only when its name key or its document key is present. A
            // nationality key on its own yields null.
            if (claves.ContainsKey(claveDenominacion) || claves.ContainsKey(claveDoc))
            {
                Sociedad sociedad = new Sociedad();

                string clave;
                string valor;

                //Denominación
                clave = claveDenominacion;
                // TryGetValue sets valor to null when the key is missing, so each null check
                // leaves that property at its default.
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    sociedad.Denominacion = valor;
                }

                //Documento
                clave = claveDoc;
                // Any value put in valor before TryGetValue is replaced by the call, so the null
                // check after it is what separates present keys from missing ones.
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    sociedad.Documento = valor;
                }

                //Nacionalidad
                clave = claveNacionalidad;
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    sociedad.Nacionalidad = valor;
                }

                // The result may carry only a name or only a document, depending on which keys
                // existed.
                return sociedad;
            }
            return null;
        }

        /// <summary>
        /// Añade las participaciones en capital indicadas en las claves
        /// </summary>
        /// <param name="participaciones"></param>
        /// <param name="claves"></param>
        /// <param name="DenominacionEntidadParticipada"></param>
        /// <param name="DocEntidadParticipada"></param>
        /// <returns></returns>
        private static List<Participacion> DameTituralesRealesParticipacionCapital(List<Participacion> participaciones, Dictionary<string, string> claves,
            string DenominacionEntidadParticipada, string DocEntidadParticipada)
        {
            // Each entry is five keys: [0] participante name, [1] participante document, [2]
            // direct percent, [3] declared indirect percent and [4] nationality.
            foreach (var clavesParticipacion in ListasClaves.DameClavesTituralesRealesParticipacionCapital())
            {
                Participacion participacion = DameParticipacionTR(claves, clavesParticipacion[0], clavesParticipacion[1],
                    clavesParticipacion[2], clavesParticipacion[3], DenominacionEntidadParticipada, DocEntidadParticipada, true,clavesParticipacion[4]);
                // Null means none of the five-key group's first four keys was present, so nothing
                // is added for that group.
                if (participacion != null)
                {
                    AñadeActualizaParticipacionCapital(participaciones, participacion);
                }
            }
            return participaciones;
        }

        /// <summary>
        /// Añade las participaciones en derecho a voto indicadas en las claves
        /// </summary>
        /// <param name="participaciones"></param>
        /// <param name="claves"></param>
        /// <param name="DenominacionEntidadParticipada"></param>
        /// <param name="DocEntidadParticipada"></param>
        /// <returns></returns>
        private static List<Participacion> DameTitularesRealesParticipacionDerechoVoto(List<Participacion> participaciones, Dictionary<string, string> claves,
            string DenominacionEntidadParticipada, string DocEntidadParticipada)
        {
            // Same five-key layout as the capital pass. esCapital is false here, so the
            // percentages land in the voting fields and the voting merge is used.
            foreach (var clavesParticipacion in ListasClaves.DameClavesTituralesRealesParticipacionDerechoVoto())
            {
                Participacion participacion = DameParticipacionTR(claves, clavesParticipacion[0], clavesParticipacion[1],
                    clavesParticipacion[2], clavesParticipacion[3], DenominacionEntidadParticipada, DocEntidadParticipada, false, clavesParticipacion[4]);
                if (participacion != null)
                {
                    AñadeActualizaParticipacionDerechoDeVoto(participaciones, participacion);
                }
            }
            return participaciones;
        }

        /// <summary>
        /// Añade las participaciones en capital o derecho de voto indicadas en las claves
        /// </summary>
        /// <param name="claves"></param>
        /// <param name="DenominacionEntidadParticipada"></param>
        /// <param name="DocEntidadParticipada"></param>
        /// <returns></returns>
        private static List<Participacion> DameAsimilados(Dictionary<string, string> claves,
            string DenominacionEntidadParticipada, string DocEntidadParticipada)
        {

            // Asimilados get a fresh list with no merge step. The caller appends them all, even
            // when the same participante was already present.
            List<Participacion> participaciones = new List<Participacion>();

            foreach (var clavesParticipacion in ListasClaves.DameClavesAsimilados())
            {
                // Each entry is three keys: [0] name, [1] document and [2] nationality.
                Participacion participacion = DameParticipacionAsimilado(claves, clavesParticipacion[0], clavesParticipacion[1],
                    DenominacionEntidadParticipada, DocEntidadParticipada,clavesParticipacion[2]);

                if (participacion != null)
                {
                    participaciones.Add(participacion);
                }
            }

            return participaciones;
        }

        /// <summary>
        /// Obtiene una participacion en capital o derecho de voto con los datos indicados en las claves recibidas
        /// </summary>
        /// <param name="claves"></param>
        /// <param name="claveDenominacion"></param>
        /// <param name="claveDoc"></param>
        /// <param name="clavePartDirecta"></param>
        /// <returns></returns>
        private static Participacion DameParticipacionTR(Dictionary<string, string> claves, string claveDenominacion, string claveDoc,
            string clavePartDirecta, string clavePartIndirecta, string DenominacionEntidadParticipada, string DocEntidadParticipada, bool esCapital, string claveNacionalidad)
        {
            // Any one of the name, document, direct or indirect keys is enough to create a stake.
            // A group holding only its nationality key yields null.
            if (claves.ContainsKey(claveDenominacion) || claves.ContainsKey(claveDoc) || claves.ContainsKey(clavePartDirecta) || claves.ContainsKey(clavePartIndirecta))
            {
                // Every declared owner stake points at the main company as participada and is
                // marked EsTitularReal.
                Participacion participacion = new Participacion();

                string clave;
                string valor;

                //Denominación Entidad Participada
                participacion.DenominacionEntidadParticipada = DenominacionEntidadParticipada;
                //Documento Entidad Participada
                participacion.DocumentoEntidadParticipada = DocEntidadParticipada;
                //Es Titular Real
                participacion.EsTitularReal = true;

                //Denominación Entidad participante
                clave = claveDenominacion;
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.DenominacionEntidadParticipante = valor;
                }

                //Documento Entidad Participante y Owner TR
                clave = claveDoc;
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.DocumentoEntidadParticipante = valor;
                    // For declared owners, the owner of the TR is the participante itself. The
                    // merge uses this to prefer siblings coming from the same TR.
                    participacion.OwnerTR = participacion.DocumentoEntidadParticipante;
                }

                //Porcentaje directo
                clave = clavePartDirecta;
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    // esCapital picks which pair of percentage fields is written, so one method
                    // serves both the capital and the voting key groups.
                    if (esCapital)
                    {
                        decimal partCapital = Utiles.Cadena2Decimal(valor);
                        // A parsed zero is not stored. For example, "0" or text that
                        // Cadena2Decimal turns into 0 leaves the field unset, so the merge treats
                        // it as absent rather than as a conflicting 0%.
                        if (partCapital != 0)
                        {
                            participacion.CapitalPorcentajeParticipacionDirecta = partCapital;
                        }
                    }
                    else
                    {
                        decimal partDerecho = Utiles.Cadena2Decimal(valor);
                        if (partDerecho != 0)
                        {
                            participacion.DerechoDeVotoPorcentajeParticipacionDirecta = partDerecho;
                        }
                    }
                }

                //Porcentaje indirecto declarado
                clave = clavePartIndirecta;
                valor = "";
                claves.TryGetValue(clave, out valor);
                // The declared indirect percent follows the same rule: the esCapital flag chooses
                // the field, and zero is not stored.
                if (valor != null)
                {
                    if (esCapital)
                    {
                        decimal partCapital = Utiles.Cadena2Decimal(valor);
                        if (partCapital != 0)
                        {
                            participacion.CapitalPorcentajeParticipacionIndirectaDeclarado = partCapital;
                        }
                    }
                    else
                    {
                        decimal partDerecho = Utiles.Cadena2Decimal(valor);
                        if (partDerecho != 0)
                        {
                            participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado = partDerecho;
                        }
                    }
                }

                //Nacionalidad de la entidad participante
                clave = claveNacionalidad;
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.NacionalidadEntidadParticipante = valor;
                }
                // Returned even if every lookup failed except one, so partly filled stakes are
                // possible.
                return participacion;
            }

            return null;
        }

        /// <summary>
        /// Obtiene una participacion en capital o derecho de voto con los datos indicados en las claves recibidas
        /// </summary>
        /// <param name="claves"></param>
        /// <param name="claveDenominacion"></param>
        /// <param name="claveDoc"></param>
        /// <returns></returns>
        private static Participacion DameParticipacionAsimilado(Dictionary<string, string> claves, string claveDenominacion, string claveDoc,
            string DenominacionEntidadParticipada, string DocEntidadParticipada, string claveNacionalidad)
        {
            // Only the name or the document key triggers an asimilado, and the nationality key
            // alone is not enough.
            if (claves.ContainsKey(claveDenominacion) || claves.ContainsKey(claveDoc))
            {
                // Asimilados carry no percentages and are marked EsAsimilado, not EsTitularReal.
                Participacion participacion = new Participacion();

                string clave;
                string valor;

                //Denominación Entidad Participada
                participacion.DenominacionEntidadParticipada = DenominacionEntidadParticipada;
                //Documento Entidad Participada
                participacion.DocumentoEntidadParticipada = DocEntidadParticipada;
                //Es Asimilado
                participacion.EsAsimilado = true;

                //Denominación Entidad participante
                clave = claveDenominacion;
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.DenominacionEntidadParticipante = valor;
                }

                //Documento Entidad Participante y Owner TR
                clave = claveDoc;
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.DocumentoEntidadParticipante = valor;
                    participacion.OwnerTR = participacion.DocumentoEntidadParticipante;
                }

                //Nacionalidad de la entidad participante
                clave = claveNacionalidad;
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.NacionalidadEntidadParticipante = valor;
                }
                // Like the owner stakes, the participada is the main company and OwnerTR is the
                // participante document.
                return participacion;
            }

            return null;
        }

        /// <summary>
        /// Dadas unas claves de participaciones devuelve aquellas de los participantes en dichas participaciones 
        /// que no han sido declarados en el TR.
        /// Estos participantes sí que tendrán estructura de entidades
        /// Puede no existir el campo de la participación directa
        /// </summary>
        /// <param name="participaciones"></param>
        /// <param name="claves"></param>
        /// <param name="sociedades"></param>
        private static List<Participacion> DameParticipantesParticipacionCapital(List<Participacion> participaciones, Dictionary<string, string> claves,
            Dictionary<string, Sociedad> sociedades)
        {
            // Each entry is four keys: [0] document of the TR owner, [1] participante document,
            // [2] participada document and [3] direct percent. No indirect percent is read for
            // these stakes.
            foreach (var clavesParticipantes in ListasClaves.DameClavesParticipantesParticipacionCapital())
            {
                Participacion participacion = DameParticipacionParticipantes(claves, sociedades,
                    clavesParticipantes[0], clavesParticipantes[1], clavesParticipantes[2], clavesParticipantes[3], true);

                if (participacion != null)
                {
                    AñadeActualizaParticipacionCapital(participaciones, participacion);
                }
            }
            return participaciones;
        }

        /// <summary>
        /// Dadas unas claves de participaciones devuelve aquellas de los participantes en dichas participaciones 
        /// que no han sido declarados en el TR.
        /// Estos participantes sí que tendrán estructura de entidades
        /// Puede no existir el campo de la participación directa
        /// </summary>
        /// <param name="participaciones"></param>
        /// <param name="claves"></param>
        /// <param name="sociedades"></param>
        private static List<Participacion> DameParticipantesParticipacionDerechoVoto(List<Participacion> participaciones, Dictionary<string, string> claves,
            Dictionary<string, Sociedad> sociedades)
        {
            foreach (var clavesParticipantes in ListasClaves.DameClavesParticipantesParticipacionDerechoVoto())
            {
                Participacion participacion = DameParticipacionParticipantes(claves, sociedades,
                    clavesParticipantes[0], clavesParticipantes[1], clavesParticipantes[2], clavesParticipantes[3], false);
                if (participacion != null)
                {
                    AñadeActualizaParticipacionDerechoDeVoto(participaciones, participacion);
                }
            }
            return participaciones;
        }

        /// <summary>
        /// Dadas unas clave de participación devuelve la participación asociada con el % de participación en capital
        /// Puede no existir el campo de la participación directa
        /// </summary>
        /// <param name="claves"></param>
        /// <param name="claveDocParticipante"></param>
        /// <param name="claveDocParticipada"></param>
        /// <param name="clavePartDirecta"></param>
        /// <param name="sociedades"></param>
        /// <returns></returns>
        private static Participacion DameParticipacionParticipantes(Dictionary<string, string> claves, Dictionary<string, Sociedad> sociedades,
            string claveDocTR, string claveDocParticipante, string claveDocParticipada, string clavePartDirecta, bool esCapital)
        {
            // Any of the four keys creates the stake. Here both participante and participada come
            // from the keys, not from the main company.
            if (claves.ContainsKey(claveDocParticipante) || claves.ContainsKey(claveDocParticipada) || claves.ContainsKey(clavePartDirecta) || claves.ContainsKey(claveDocTR))
            {
                Participacion participacion = new Participacion();

                string clave;
                string valor;

                //Documento OWner que hizo el TR
                clave = claveDocTR;
                // OwnerTR comes from its own key, not from the participante document as in
                // declared stakes.
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.OwnerTR = valor;
                }

                //Documento Entidad participante
                clave = claveDocParticipante;
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.DocumentoEntidadParticipante = valor;
                }

                //Denominacion Entidad Participante
                Sociedad sociedad;
                // Names and nationalities come only from the sociedades gathered earlier. An
                // unknown document gets "No disponible" for both. For example, a participante
                // document absent from the capital and voting sociedad keys shows "No disponible"
                // as its name.
                if (sociedades.ContainsKey(participacion.DocumentoEntidadParticipante))
                {
                    sociedad = sociedades[participacion.DocumentoEntidadParticipante];
                    participacion.DenominacionEntidadParticipante = sociedad.Denominacion;
                }
                else
                {
                    participacion.DenominacionEntidadParticipante = "No disponible";
                }

                //Nacionalidad entidad participante
                if (sociedades.ContainsKey(participacion.DocumentoEntidadParticipante))
                {
                    sociedad = sociedades[participacion.DocumentoEntidadParticipante];
                    participacion.NacionalidadEntidadParticipante = sociedad.Nacionalidad;
                }
                else
                {
                    participacion.NacionalidadEntidadParticipante = "No disponible";
                }

                //Documento Entidad Participada
                clave = claveDocParticipada;
                // The participada is looked up the same way, so a participada missing from
                // sociedades also gets "No disponible" for its name and nationality.
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    participacion.DocumentoEntidadParticipada = valor;
                }

                //Denominacion Entidad participada
                if (sociedades.ContainsKey(participacion.DocumentoEntidadParticipada))
                {
                    sociedad = sociedades[participacion.DocumentoEntidadParticipada];
                    participacion.DenominacionEntidadParticipada = sociedad.Denominacion;
                }
                else
                {
                    participacion.DenominacionEntidadParticipada = "No disponible";
                }

                //Nacionalidad entidad participada
                if (sociedades.ContainsKey(participacion.DocumentoEntidadParticipada))
                {
                    sociedad = sociedades[participacion.DocumentoEntidadParticipada];
                    participacion.NacionalidadEntidadParticipada = sociedad.Nacionalidad;
                }
                else
                {
                    participacion.NacionalidadEntidadParticipada = "No disponible";
                }

                //Porcentaje directo
                clave = clavePartDirecta;
                valor = "";
                claves.TryGetValue(clave, out valor);
                if (valor != null)
                {
                    // Only the direct percent exists for these stakes. esCapital selects the
                    // field, and a zero value is not stored.
                    if (esCapital)
                    {
                        decimal partCapital = Utiles.Cadena2Decimal(valor);
                        if (partCapital != 0)
                        {
                            participacion.CapitalPorcentajeParticipacionDirecta = partCapital;
                        }
                    }
                    else
                    {
                        decimal partDerecho = Utiles.Cadena2Decimal(valor);
                        if (partDerecho != 0)
                        {
                            participacion.DerechoDeVotoPorcentajeParticipacionDirecta = partDerecho;
                        }
                    }
                }
                // EsTitularReal and EsAsimilado are not set here, so these stakes keep whatever
                // defaults Participacion gives them.
                return participacion;
            }

            return null;
        }

        /// <summary>
        /// Añade una participación en la lista de participaciones y comprueba si hay un hermano para enlazarlo
        /// </summary>
        /// <param name="participaciones"></param>
        /// <param name="participacion"></param>
        private static void AñadeActualizaParticipacionCapital(List<Participacion> participaciones, Participacion participacion)
        {
            // Siblings are stakes with the same participada and participante documents. Sorting on
            // the boolean descending puts those with the same OwnerTR (ignoring case) first, and
            // LINQ to Objects ordering is stable, so list order is kept within each group.
            var hermanosResultantes = from s in participaciones
                                        where s.DocumentoEntidadParticipada == participacion.DocumentoEntidadParticipada &&
                                        s.DocumentoEntidadParticipante == participacion.DocumentoEntidadParticipante
                                        orderby s.OwnerTR.ToUpper() == participacion.OwnerTR.ToUpper() descending
                                        select s;

            // The query runs lazily as the loop walks it. The list is only appended after the loop
            // ends, so it is never changed during the enumeration.
            foreach (Participacion item in hermanosResultantes)
            {
                // && binds tighter than ||, so this is a conflict when both records have a direct
                // value and the values differ, or both have an indirect value and those differ.
                // For example, an existing direct 30 against a new direct 25 conflicts, but an
                // existing direct 30 against a new direct 30 with indirect 10 does not.
                if (item.CapitalPorcentajeParticipacionDirecta != null && participacion.CapitalPorcentajeParticipacionDirecta != null && item.CapitalPorcentajeParticipacionDirecta != participacion.CapitalPorcentajeParticipacionDirecta ||
                    item.CapitalPorcentajeParticipacionIndirectaDeclarado != null && participacion.CapitalPorcentajeParticipacionIndirectaDeclarado != null && item.CapitalPorcentajeParticipacionIndirectaDeclarado != participacion.CapitalPorcentajeParticipacionIndirectaDeclarado)
                {
                    // A conflicting sibling marks only the new stake and moves on, so the next
                    // sibling still gets a chance to accept a merge.
                    participacion.TieneHermanos = true;
                    continue;
                }
                else
                {
                    // On the first compatible sibling, the new non-null, non-zero values overwrite
                    // the sibling's fields. Tracing the example above, the existing record ends up
                    // with direct 30 and indirect 10.
                    if(participacion.CapitalPorcentajeParticipacionDirecta != null && participacion.CapitalPorcentajeParticipacionDirecta != 0)
                    {
                        item.CapitalPorcentajeParticipacionDirecta = participacion.CapitalPorcentajeParticipacionDirecta;
                    }

                    if (participacion.CapitalPorcentajeParticipacionIndirectaDeclarado != null && participacion.CapitalPorcentajeParticipacionIndirectaDeclarado != 0)
                    {
                        item.CapitalPorcentajeParticipacionIndirectaDeclarado = participacion.CapitalPorcentajeParticipacionIndirectaDeclarado;
                    }
                }

                // One merge is enough: the new stake is dropped and nothing is added to the list.
                return;
            }

            //Si llegamos aquí es porque no hay ninguna participación idéntica a la de esta participación
            participaciones.Add(participacion);
        }

        /// <summary>
        /// Añade una participación en la lista de participaciones y comprueba si hay un hermano para enlazarlo
        /// </summary>
        /// <param name="participaciones"></param>
        /// <param name="participacion"></param>
        private static void AñadeActualizaParticipacionDerechoDeVoto(List<Participacion> participaciones, Participacion participacion)
        {
            // Same matching and ordering as the capital merge, but this method only compares and
            // copies the voting fields.
            var hermanosResultantes = from s in participaciones
                                        where s.DocumentoEntidadParticipada == participacion.DocumentoEntidadParticipada &&
                                        s.DocumentoEntidadParticipante == participacion.DocumentoEntidadParticipante
                                        orderby s.OwnerTR.ToUpper() == participacion.OwnerTR.ToUpper() descending
                                        select s;

            foreach (Participacion item in hermanosResultantes)
            {
                // Only voting percentages are compared. A capital-only record with no voting
                // values never conflicts here, so it accepts the voting data. For example, capital
                // direct 40 plus voting direct 40 become one record.
                if (item.DerechoDeVotoPorcentajeParticipacionDirecta != null && participacion.DerechoDeVotoPorcentajeParticipacionDirecta != null && item.DerechoDeVotoPorcentajeParticipacionDirecta != participacion.DerechoDeVotoPorcentajeParticipacionDirecta ||
                    item.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != null && participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != null && item.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado)
                {
                    // The new stake is flagged as having siblings. If no later sibling accepts it,
                    // it is appended below with that flag set.
                    participacion.TieneHermanos = true;
                    continue;
                }
                else
                {
                    if(participacion.DerechoDeVotoPorcentajeParticipacionDirecta != null && participacion.DerechoDeVotoPorcentajeParticipacionDirecta != 0)
                    {
                        item.DerechoDeVotoPorcentajeParticipacionDirecta = participacion.DerechoDeVotoPorcentajeParticipacionDirecta;

                    }

                    if (participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != null && participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != 0)
                    {
                        item.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado = participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado;

                    }
                }

                // Merged into the first compatible sibling, so the new stake is discarded.
                return;
            }

            //Si llegamos aquí es porque no hay ninguna participación idéntica a la de esta participación
            participaciones.Add(participacion);
        }
        #endregion

    }
}
