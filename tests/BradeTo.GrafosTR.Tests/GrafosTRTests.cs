/*
 * Exercises InfoParticipacionesTR and InfoParticipacionesGrupo on hand-built key dictionaries.
 * LlenarInfo loads the keys and records input warnings, ProcesaGrafo computes indirect percentages
 * and validation errors, and ObtenerClaves writes the keys back. Each test calls LlenarInfo before
 * ProcesaGrafo and reads incidents by type after each step. ClavesDeposito supplies a valid base
 * that each test copies and changes.
 */
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using BradeTo.GrafosTR.Desposito2InfoTR;
using Xunit;
using Tipo = BradeTo.GrafosTR.Estructuras.IncidenciaInfoParticipaciones.TipoIncidencia;

namespace BradeTo.GrafosTR.Tests
{
    /// <summary>
    /// xUnit builds a new instance for each test, so the constructor gives every test es-ES, where
    /// "30,00" and "24,5" read as decimals with a comma.
    /// </summary>
    public class GrafosTRTests
    {
        // Las fechas de las claves se leen con la cultura del equipo, que en el programa es la española
        public GrafosTRTests() => CultureInfo.CurrentCulture = new CultureInfo("es-ES");

        // Depósito obligado a presentar: un titular real con el 30% directo y el 70% de HOLDING SL, que tiene el 35%
        // de la declarante (indirecto declarado 24,5 = 70% de 35%).
        internal static Dictionary<string, string> ClavesDeposito() => new Dictionary<string, string>
        {
            ["8080829"] = "1", ["1020"] = "DECLARANTE SA", ["1010"] = "A58818501",
            ["8230001"] = "GARCIA LOPEZ, JUAN", ["8230002"] = "ES", ["8230003"] = "1", ["8230004"] = "12345678Z",
            ["8230005"] = "01/02/1970", ["8230006"] = "ES", ["8230007"] = "ES", ["8230008"] = "30,00", ["8230009"] = "24,5",
            ["8230201"] = "12345678Z", ["8230202"] = "2", ["8230203"] = "HOLDING SL", ["8230204"] = "ES", ["8230205"] = "2",
            ["8230206"] = "B12345674", ["8230207"] = "ES", ["8230208"] = "CALLE MAYOR 1", ["8230209"] = "MADRID T1 F1",
            ["8231001"] = "12345678Z", ["8231002"] = "12345678Z", ["8231003"] = "B12345674", ["8231004"] = "70",
            ["8231011"] = "12345678Z", ["8231012"] = "B12345674", ["8231013"] = "A58818501", ["8231014"] = "35",
        };

        [Fact]
        public void LeeLasClavesDelDepositoYLasVuelveAEscribir()
        {
            var info = new InfoParticipacionesTR();
            // Loading only reads the keys; the calculated percentages exist only after
            // ProcesaGrafo.
            Assert.True(info.LlenarInfo(ClavesDeposito(), 2023));
            info.ProcesaGrafo();
            Assert.True(info.ObligadaAPresentar);
            Assert.Equal("DECLARANTE SA", info.ParticipadaPrincipal.Denominacion);
            Assert.Equal("12345678Z", info.PersonasFisicas.Single().Documento);
            Assert.Equal("HOLDING SL", info.EmpresasNoDeclaradas.Single().Denominacion);
            // Worked through the chain: 70 × 35 / 100 = 24.5 for capital, equal to the declared
            // "24,5", so there are no errors. The voting figure asserted is HOLDING's full 35.
            var tr = info.ParticipadaPrincipal.Participantes.Single(p => p.SociedadParticipante.EsPersonaFisica);
            Assert.Equal(24.5, tr.CapitalPorcentajeParticipacionIndirectaCalculado.Value, 6);
            Assert.Equal(35, tr.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado.Value, 6);
            Assert.Empty(info.DameIncidencias(Tipo.Error));

            // Written keys use a point and two decimals ("30,00" → "30.00", "24,5" → "24.50", "35"
            // → "35.00") and dates with points ("01/02/1970" → "01.02.1970"), although the culture
            // is es-ES.
            var claves = info.ObtenerClaves();
            Assert.Equal("30.00", claves["8230008"]);
            Assert.Equal("24.50", claves["8230009"]);
            Assert.Equal("01.02.1970", claves["8230005"]);
            Assert.Equal(new[] { "12345678Z", "2", "HOLDING SL" }, new[] { claves["8230201"], claves["8230202"], claves["8230203"] });
            Assert.Equal(new[] { "12345678Z", "B12345674", "A58818501", "35.00" },
                         new[] { claves["8231011"], claves["8231012"], claves["8231013"], claves["8231014"] });

            // Las claves escritas se leen de nuevo en el mismo grafo
            var releidas = new Dictionary<string, string>(claves) { ["8080829"] = "1", ["1020"] = "DECLARANTE SA", ["1010"] = "A58818501" };
            var otra = new InfoParticipacionesTR();
            // The reload uses the written keys with 8080829, 1020 and 1010 set on top, so the
            // declarant's data are present whatever ObtenerClaves includes.
            Assert.True(otra.LlenarInfo(releidas, 2023));
            otra.ProcesaGrafo();
            // The same participation count and the same 24.5 show that the graph rebuilt from the
            // written keys matches the first one, and the load gives no warnings.
            Assert.Equal(info.Participaciones.Count, otra.Participaciones.Count);
            Assert.Equal(24.5, otra.ParticipadaPrincipal.Participantes.Single(p => p.SociedadParticipante.EsPersonaFisica).CapitalPorcentajeParticipacionIndirectaCalculado.Value, 6);
            Assert.Empty(otra.DameAvisos(Tipo.Asistente));
        }

        [Fact]
        public void UnNIFDePersonaFisicaEsValido()
        {
            var claves = ClavesDeposito();
            // A document-type change alone, checked against the same document 12345678Z, produces
            // no error.
            claves["8230003"] = "2";           // tipo de documento NIF, con un NIF válido
            var info = new InfoParticipacionesTR();
            Assert.True(info.LlenarInfo(claves, 2023));
            info.ProcesaGrafo();
            Assert.Empty(info.DameIncidencias(Tipo.Error));
        }

        [Fact]
        public void DosSociedadesQueSeParticipanNoDetienenElCalculo()
        {
            // HOLDING SL tiene el 60% de OTRA SL, y OTRA SL el 20% de HOLDING SL
            var claves = ClavesDeposito();
            // A second undeclared company takes the next block (8230211–8230217), and rows 8231021
            // and 8231031 close a loop: HOLDING holds 60% of OTRA, and OTRA holds 20% of HOLDING.
            claves["8230211"] = "12345678Z"; claves["8230212"] = "2"; claves["8230213"] = "OTRA SL"; claves["8230214"] = "ES";
            claves["8230215"] = "2"; claves["8230216"] = "B87654323"; claves["8230217"] = "ES";
            claves["8231021"] = "12345678Z"; claves["8231022"] = "B12345674"; claves["8231023"] = "B87654323"; claves["8231024"] = "60";
            claves["8231031"] = "12345678Z"; claves["8231032"] = "B87654323"; claves["8231033"] = "B12345674"; claves["8231034"] = "20";
            var info = new InfoParticipacionesTR();
            Assert.True(info.LlenarInfo(claves, 2023));
            info.ProcesaGrafo();
            var tr = info.ParticipadaPrincipal.Participantes.Single(p => p.SociedadParticipante.EsPersonaFisica);
            // Despite the loop, the calculation finishes and gives the same voting figure of 35 as
            // without it.
            Assert.Equal(35, tr.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado.Value, 6);
            // El ciclo se atribuye a una de las dos sociedades que lo forman, no al titular real que llega a él
            string recursivo = info.DameErrores(Tipo.ErrorValidacion).Single(i => i.Codigo == "ErrorRecursivo").Descripcion;
            // The message is required to name one of the two companies in the loop, whichever one
            // the calculation reaches first.
            Assert.True(recursivo.Contains("OTRA SL") || recursivo.Contains("HOLDING SL"), recursivo);
        }

        [Fact]
        public void LosDatosErroneosDejanIncidencias()
        {
            var claves = ClavesDeposito();
            claves["8230009"] = "40";          // indirecto declarado que no es el calculado
            claves["8231024"] = "150";         // fila de participación con porcentaje fuera de rango
            claves["8231023"] = "B99999999";   // y con una participada que no se ha declarado
            var info = new InfoParticipacionesTR();
            Assert.True(info.LlenarInfo(claves, 2023));
            // These warnings come from LlenarInfo alone, before any graph processing, and the load
            // still returns true.
            var avisos = info.DameAvisos(Tipo.Asistente).Select(i => i.Codigo).ToList();
            Assert.Contains("PorcentajeInvalido", avisos);
            Assert.Contains("EmpresaParticipadaNoEspecificada", avisos);
            Assert.Contains("FaltaDocumentoTR", avisos);

            // Only ProcesaGrafo compares the declared 40 with the calculated value and flags the
            // participant.
            info.ProcesaGrafo();
            Assert.Contains(info.DameErrores(Tipo.ErrorValidacion), i => i.Codigo == "ErrorPorcentajeCalculado");
            Assert.True(info.ParticipadaPrincipal.Participantes.Single(p => p.SociedadParticipante.EsPersonaFisica).ErrorPorcentajeCalculadoParticipacionIndirectaCapital);

            claves.Remove("8230004");          // titular real sin documento: la carga se detiene con un error
            // The same object is loaded again; it now returns false and records the error under
            // Asistente, not under ErrorValidacion.
            Assert.False(info.LlenarInfo(claves, 2023));
            Assert.Contains(info.DameErrores(Tipo.Asistente), i => i.Codigo == "DocumentoVacio");
        }

        [Fact]
        public void LeeLasParticipacionesDelGrupo()
        {
            // 8240001–8240003 repeat the dominant company's tax id, LEI and name from 1010, 1009
            // and 1020. 8240007–8240010 describe one subsidiary with 80% direct capital.
            var claves = new Dictionary<string, string>
            {
                ["1020"] = "DOMINANTE SA", ["1010"] = "A58818501", ["1009"] = "LEI-DOMINANTE",
                ["8240001"] = "A58818501", ["8240002"] = "LEI-DOMINANTE", ["8240003"] = "DOMINANTE SA", ["8240004"] = "ES",
                ["8240007"] = "B12345674", ["8240008"] = "LEI-FILIAL", ["8240009"] = "FILIAL SL", ["8240010"] = "80",
            };
            var grupo = new InfoParticipacionesGrupo();
            Assert.True(grupo.LlenarInfo(claves));
            Assert.Equal("DOMINANTE SA", grupo.ParticipantePrincipal.Denominacion);
            var participacion = grupo.Participaciones.Single();
            Assert.Equal("FILIAL SL", participacion.SociedadParticipada.Denominacion);
            Assert.Equal(80, participacion.CapitalPorcentajeParticipacionDirecta);
            // Validar accepts this one-subsidiary group without going through a graph step.
            Assert.True(grupo.Validar());
        }
    }
}
