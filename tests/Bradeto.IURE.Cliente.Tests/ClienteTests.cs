using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Bradeto.IURE.Comunes.DataSets;
using Xunit;

namespace Bradeto.IURE.Cliente.Tests
{
    /// <summary>
    /// Las pantallas del cliente como las usa el programa, bajo Xvfb; los diálogos modales se atienden con un temporizador.
    /// </summary>
    public class ClienteTests : IDisposable
    {
        private readonly string carpeta = Path.Combine(Path.GetTempPath(), "IURECliente_" + Guid.NewGuid().ToString("N"));
        private readonly string anterior = Environment.CurrentDirectory;

        public ClienteTests()
        {
            Directory.CreateDirectory(carpeta);
            // El directorio de trabajo por defecto (Documentos públicos\IURE) es relativo en Linux.
            Environment.CurrentDirectory = carpeta;
            Globales.CargarDatosAplicacion();
        }

        public void Dispose()
        {
            Environment.CurrentDirectory = anterior;
            Directory.Delete(carpeta, true);
        }

        /// <summary>Atiende la primera ventana modal de tipo T que se abra.</summary>
        private static void AlAbrir<T>(Action<T> accion) where T : Form
        {
            Timer t = new Timer { Interval = 200 };
            t.Tick += (s, e) =>
            {
                T f = Application.OpenForms.OfType<T>().FirstOrDefault(x => x.Visible);
                if (f == null) return;
                t.Stop();
                t.Dispose();
                accion(f);
            };
            t.Start();
        }

        private static void CerrarMensaje()
        {
            AlAbrir<Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje>(m => m.Close());
        }

        [Fact]
        public void PrivacidadSoloSeAceptaMarcandoLaOpcion()
        {
            using (FrmPrivacidad frm = new FrmPrivacidad())
            {
                Assert.False(frm.btnAceptar.Enabled);
                AlAbrir<FrmPrivacidad>(f => { f.RadNoAceptoPrivacidad.Checked = true; f.btnAceptar.PerformClick(); });
                Assert.Equal(DialogResult.Cancel, frm.ShowDialog());
                AlAbrir<FrmPrivacidad>(f => { f.RadAceptoPrivacidad.Checked = true; f.btnAceptar.PerformClick(); });
                Assert.Equal(DialogResult.OK, frm.ShowDialog());
            }
        }

        [Fact]
        public void SeleccionAbreEliminaYBuscaActualizacion()
        {
            string dir = Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto();
            string form = Path.Combine(dir, "F1");
            Directory.CreateDirectory(form);
            Persistencia.InfoFormulario info = new Persistencia.InfoFormulario
            {
                CIF = "B12345674", RazonSocial = "Sociedad", Descripcion = "Prueba", TipoCuestionario = "ATR", SubtipoCuestionario = "ATR",
                Ejercicio = 2026, EjercicioMetadatos = 2026, Version = "1.0",
                Claves = new Dictionary<string, string> { { "1010", "B12345674" }, { "1020", "Sociedad" }, { "8081001", "28" } }
            };
            Persistencia.GenerarXML(info, true, false).Save(Path.Combine(form, "FORMULARIO.XML"));

            string versiones = Path.Combine(carpeta, "versiones.txt");
            File.WriteAllText(versiones, "IURE=99.0.0.0|1|Nueva");
            ControlVersiones.Servicio servicio = new ControlVersiones.Servicio(new Uri(Properties.Settings.Default.urlVersionesHtml).Port, versiones);
            servicio.Iniciar();
            try
            {
                Globales.FormPrincipal = new FrmPrincipal();
                using (FrmSeleccion frm = new FrmSeleccion())
                {
                    frm.Show();
                    Assert.Equal(new[] { "F1" }, frm.dgvFormularios.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[0].Value));

                    // Buscar actualización: la del sustituto es más nueva.
                    CerrarMensaje();
                    frm.btnVerificar.PerformClick();
                    Assert.Equal("99.0.0.0", Globales.DatosAplicacion.UltimaVersionWeb);

                    frm.dgvFormularios.CurrentCell = frm.dgvFormularios.Rows[0].Cells[0];
                    frm.btnAbrir.PerformClick();
                    Assert.Equal(DialogResult.OK, frm.DialogResult);
                    Assert.False(frm.EsImportacion);
                    Assert.Equal("F1", Globales.FormularioActual.Formulario.Nombre);
                    Assert.Equal("Sociedad", Globales.FormularioActual.Formulario.DameClave("C1020"));

                    // Validar desde la ventana principal: avisos de validaciones recomendadas incumplidas.
                    AlAbrir<FrmValidacion>(v => { Assert.Contains(v.lvResultados.Items.Cast<ListViewItem>(), i => i.SubItems[1].Text == "101"); v.Close(); });
                    Assert.False(FrmValidacion.Validar(Globales.FormularioActual));

                    AlAbrir<Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje>(m => m.DialogResult = DialogResult.Yes);
                    frm.btnEliminar.PerformClick();
                    Assert.False(Directory.Exists(form));
                    Assert.Equal(0, frm.dgvFormularios.Rows.Count);
                }
            }
            finally
            {
                servicio.Detener();
            }
        }
    }
}
