/*
 * Drives the client's Windows Forms screens under Xvfb as a user would, and checks the files,
 * dialogs and services they touch. Each test runs in a new temporary folder that is set as the
 * working directory; CrearFormulario and AbrirPrincipal prepare a form F1 and open it. Modal
 * dialogs are handled from timers that tick inside the dialog's own message loop: AlAbrir serves a
 * single dialog, Usuario an ordered queue of steps keyed by form class, and Vigia fails a test
 * whose window never paints. Clic and Teclear post mouse and keyboard messages to the toolkit's
 * queue through reflection, so controls react as they would to real input.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Windows.Forms;
using Bradeto.IURE.Comunes.DataSets;
using Bradeto.IURE.Entidades;
using Bradeto.IURE.FormsVB.Documentos;
using Xunit;

namespace Bradeto.IURE.Cliente.Tests
{
    /// <summary>
    /// Las pantallas del cliente como las usa el programa, bajo Xvfb; los diálogos modales se atienden con un temporizador.
    /// </summary>
    public class ClienteTests : IDisposable
    {
        /// <summary>
        /// Unique for each instance; xUnit creates one instance per test, so no two tests share it.
        /// </summary>
        private readonly string carpeta = Path.Combine(Path.GetTempPath(), "IURECliente_" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// The working directory before the test, restored in Dispose.
        /// </summary>
        private readonly string anterior = Environment.CurrentDirectory;

        public ClienteTests()
        {
            Directory.CreateDirectory(carpeta);
            // El directorio de trabajo por defecto (Documentos públicos\IURE) es relativo en Linux.
            Environment.CurrentDirectory = carpeta;
            // Loaded after the directory change, so the relative default working folder resolves
            // inside carpeta.
            Globales.CargarDatosAplicacion();
        }

        public void Dispose()
        {
            // Restored before the folder is deleted, so later code does not run inside a removed
            // directory.
            Environment.CurrentDirectory = anterior;
            Directory.Delete(carpeta, true);
        }

        /// <summary>Atiende la primera ventana modal de tipo T que se abra.</summary>
        private static void AlAbrir<T>(Action<T> accion) where T : Form
        {
            // A Windows Forms timer ticks on the UI thread, including inside a ShowDialog loop, so
            // it must be started before the blocking call it serves.
            Timer t = new Timer { Interval = 200 };
            t.Tick += (s, e) =>
            {
                // Polls every 200 ms for the first visible form of type T; nothing happens until
                // one appears.
                T f = Application.OpenForms.OfType<T>().FirstOrDefault(x => x.Visible);
                if (f == null) return;
                // Stopped and disposed before the action runs, so a dialog the action opens, or
                // the same form shown again, is not handled a second time.
                t.Stop();
                t.Dispose();
                accion(f);
            };
            t.Start();
        }

        /// <summary>Carpeta F1 del directorio de trabajo con su FORMULARIO.XML.</summary>
        private static string CrearFormulario(string razonSocial)
        {
            // The default working folder is relative here, so F1 is created inside the test's
            // carpeta.
            string form = Path.Combine(Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto(), "F1");
            Directory.CreateDirectory(form);
            // The ATR form's XML is written directly, with the razón social in key 1020; an empty
            // razonSocial leaves that required field blank.
            Persistencia.InfoFormulario info = new Persistencia.InfoFormulario
            {
                CIF = "B12345674", RazonSocial = razonSocial, Descripcion = "Prueba", TipoCuestionario = "ATR", SubtipoCuestionario = "ATR",
                Ejercicio = 2026, EjercicioMetadatos = 2026, Version = "1.0",
                Claves = new Dictionary<string, string> { { "1010", "B12345674" }, { "1020", razonSocial }, { "1023", "Madrid" }, { "8081001", "28" } }
            };
            Persistencia.GenerarXML(info, true, false).Save(Path.Combine(form, "FORMULARIO.XML"));
            return form;
        }

        /// <summary>Abre F1 desde la selección y muestra la ventana principal, como Program.</summary>
        private static FrmPrincipal AbrirPrincipal()
        {
            // Set before the selection window, as Program does.
            Globales.FormPrincipal = new FrmPrincipal();
            using (FrmSeleccion sel = new FrmSeleccion())
            {
                sel.Show();
                // Row 0 is F1, the only folder created. Pressing Abrir makes it
                // Globales.FormularioActual before the selection window is disposed.
                sel.dgvFormularios.CurrentCell = sel.dgvFormularios.Rows[0].Cells[0];
                sel.btnAbrir.PerformClick();
            }
            Globales.FormPrincipal.Show();
            return Globales.FormPrincipal;
        }

        /// <summary>Escribe en un campo del formulario como el usuario en el visor.</summary>
        private static void Escribir(FrmPrincipal frm, string clave, string valor)
        {
            // The field editor of the main window's debug view; SituarCampo moves it to the field
            // of key clave.
            Galvelor.AlviLia.NetTramitNet.NetTramitNet visor = frm.Depuracion.NetTramitNet;
            visor.SituarCampo(visor.Formulario.GetIdFV(0), clave);
            // Several controls may be named txtEdicio, so the text goes into the first visible
            // one.
            visor.Controls.Find("txtEdicio", true).First(c => c.Visible).Text = valor;
            // Commits the typed value; the test fails here if the commit reports false.
            Assert.True(frm.Depuracion.GuardaValorCampoActivo(true));
        }

        private static string[] Validacion(FrmPrincipal frm)
        {
            string[] lista = null;
            // Each result row becomes "type code", for example "Error 206" or "Aviso 101", built
            // from the item text and its second column. The window is closed so the menu click can
            // return.
            using (new Usuario().Y("FrmValidacion", v => { lista = ((FrmValidacion)v).lvResultados.Items.Cast<ListViewItem>().Select(i => i.Text + " " + i.SubItems[1].Text).ToArray(); v.Close(); }))
                frm.mnuValidar.PerformClick();
            // Stays null if the validation window never opened; Usuario's Dispose then fails
            // because the step is still queued.
            return lista;
        }

        private static int TrabajosImpresion()
        {
            // Lists every print job in every state, one line per job.
            Process p = Process.Start(new ProcessStartInfo("lpstat", "-W all -o") { UseShellExecute = false, RedirectStandardOutput = true });
            // Reads the output to its end before waiting, so a full pipe cannot block lpstat.
            int n = p.StandardOutput.ReadToEnd().Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries).Length;
            p.WaitForExit();
            return n;
        }

        private static T Buscar<T>(Control padre, string nombre) where T : Control
        {
            // Searches all descendants and takes the first match; it throws
            // IndexOutOfRangeException when no control has that name.
            return (T)padre.Controls.Find(nombre, true)[0];
        }

        private static void Pulsar(Control padre, string boton)
        {
            Control c = Buscar<Control>(padre, boton);
            // The library's Boton is not a Button, so each kind is clicked through its own
            // PerformClick; any other control type fails the cast.
            if (c is Galvelor.GARRATRA.Controles.Botones.Boton b) b.PerformClick(); else ((Button)c).PerformClick();
        }

        private static string TextoMensaje(Form m)
        {
            // The library's message window shows its text in lblTexto.
            return Buscar<Control>(m, "lblTexto").Text;
        }

        /// <summary>
        /// Hace de usuario: atiende en orden las ventanas que se abren, cada paso la de su clase. El paso
        /// corre con BeginInvoke, así los diálogos que abre se atienden con el paso siguiente.
        /// </summary>
        private sealed class Usuario : IDisposable
        {
            /// <summary>
            /// Steps in the order their windows are expected, each a form class name and the action
            /// to run on that form.
            /// </summary>
            private readonly Queue<KeyValuePair<string, Action<Form>>> pasos = new Queue<KeyValuePair<string, Action<Form>>>();
            /// <summary>
            /// Windows already given to a step or recorded as unexpected, so no window is matched
            /// twice.
            /// </summary>
            private readonly HashSet<Form> vistos = new HashSet<Form>();
            /// <summary>
            /// Ticks every 150 ms on the UI thread, including inside nested modal loops.
            /// </summary>
            private readonly Timer reloj = new Timer { Interval = 150 };
            /// <summary>
            /// Only the first failure is kept: an exception from a step or the text of an
            /// unexpected message. Dispose rethrows it.
            /// </summary>
            private Exception fallo;
            /// <summary>
            /// Counts ticks in a row with no window for the next step; it is reset when one is
            /// found.
            /// </summary>
            private int espera;

            public Usuario() { reloj.Tick += Atender; reloj.Start(); }

            /// <summary>
            /// Returns itself so steps chain after the constructor. The timer is already running,
            /// so all steps must be added before the call that opens the first window.
            /// </summary>
            public Usuario Y(string clase, Action<Form> accion)
            {
                pasos.Enqueue(new KeyValuePair<string, Action<Form>>(clase, accion));
                return this;
            }

            /// <summary>
            /// Each tick takes the most recently opened visible, unseen window whose class name
            /// equals the front step's. With an empty queue the name is compared to "" and nothing
            /// matches.
            /// </summary>
            private void Atender(object sender, EventArgs e)
            {
                // Un mensaje que ningún paso espera (un error; también un MessageBox) se anota al cabo de 3 s y se cierran los diálogos.
                Form f = Application.OpenForms.Cast<Form>().LastOrDefault(x => x.Visible && !vistos.Contains(x) && x.GetType().Name == (pasos.Count > 0 ? pasos.Peek().Key : ""));
                // 20 ticks × 150 ms = 3 s. The counter is not reset on this path, so after that
                // point every empty tick looks for a stray message.
                if (f == null && ++espera > 20)
                {
                    // Only the library's Mensaje and the toolkit's MessageBoxForm count as stray
                    // messages; the text recorded comes from lblTexto plus txtDetalles, or from
                    // the window title.
                    Form m = Application.OpenForms.Cast<Form>().LastOrDefault(x => x.Visible && !vistos.Contains(x) && (x.GetType().Name == "Mensaje" || x.GetType().Name == "MessageBoxForm"));
                    if (m == null) return;
                    vistos.Add(m);
                    fallo = fallo ?? new Exception(m.GetType().Name == "Mensaje" ? TextoMensaje(m) + Buscar<Control>(m, "txtDetalles").Text : m.Text);
                    // Modal forms are closed newest first, each through BeginInvoke so the close
                    // runs after this tick. This unwinds nested dialogs so the test can reach
                    // Dispose and report the failure.
                    foreach (Form d in Application.OpenForms.Cast<Form>().Where(x => x.Modal).Reverse().ToList())
                        d.BeginInvoke(new Action(d.Close));
                }
                if (f == null) return;
                espera = 0;
                // The VisibleChanged handler below takes the window out of vistos when it hides,
                // so the same instance shown again can match a later step.
                vistos.Add(f);
                // Una ventana que se cierra y vuelve a abrirse (el diálogo de ficheros de Mono) es un paso nuevo.
                f.VisibleChanged += (o, a) => { if (!f.Visible) vistos.Remove(f); };
                Action<Form> accion = pasos.Dequeue().Value;
                // BeginInvoke lets the tick return before the action runs. A modal dialog opened
                // by the action then blocks inside the action while the timer keeps ticking and
                // serves the next steps. A step that throws keeps the first exception and closes
                // its own window.
                f.BeginInvoke(new Action(() => { try { accion(f); } catch (Exception ex) { fallo = fallo ?? ex; f.Close(); } }));
            }

            public void Dispose()
            {
                // Stops the timer first, so no step runs after the using block.
                reloj.Dispose();
                // A recorded failure is reported ahead of any steps left in the queue.
                if (fallo != null) throw new Exception("Paso del usuario", fallo);
                // Every queued step must have found its window; on failure the assertion shows the
                // class names still waiting.
                Assert.Empty(pasos.Select(p => p.Key));
            }
        }

        [Fact]
        public void PrivacidadSoloSeAceptaMarcandoLaOpcion()
        {
            using (FrmPrivacidad frm = new FrmPrivacidad())
            {
                // Aceptar stays disabled until one of the two options is chosen.
                Assert.False(frm.btnAceptar.Enabled);
                // The same dialog instance is shown twice: choosing not to accept gives Cancel,
                // and choosing to accept gives OK.
                AlAbrir<FrmPrivacidad>(f => { f.RadNoAceptoPrivacidad.Checked = true; f.btnAceptar.PerformClick(); });
                Assert.Equal(DialogResult.Cancel, frm.ShowDialog());
                AlAbrir<FrmPrivacidad>(f => { f.RadAceptoPrivacidad.Checked = true; f.btnAceptar.PerformClick(); });
                Assert.Equal(DialogResult.OK, frm.ShowDialog());
            }
        }

        [Fact]
        public void SeleccionAbreEliminaYBuscaActualizacion()
        {
            string form = CrearFormulario("Sociedad");

            string versiones = Path.Combine(carpeta, "versiones.txt");
            // The same version as the program, which the first check reports as up to date.
            File.WriteAllText(versiones, "IURE=1.0.0.0");
            // The version service listens on the port of the configured URL, so the client's own
            // setting reaches it.
            ControlVersiones.Servicio servicio = new ControlVersiones.Servicio(new Uri(Properties.Settings.Default.urlVersionesHtml).Port, versiones);
            servicio.Iniciar();
            try
            {
                Globales.FormPrincipal = new FrmPrincipal();
                using (FrmSeleccion frm = new FrmSeleccion())
                {
                    frm.Show();
                    // The grid lists the folders of the working directory, here only F1.
                    Assert.Equal(new[] { "F1" }, frm.dgvFormularios.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[0].Value));

                    // Buscar actualización: la versión del programa está al día; una más nueva se ofrece.
                    string[] avisos = new string[2];
                    using (new Usuario().Y("Mensaje", m => { avisos[0] = TextoMensaje(m); m.Close(); }))
                        frm.btnVerificar.PerformClick();
                    // A higher version with 1 in its second field and a text; the message shows it
                    // as mandatory and ends with that text.
                    File.WriteAllText(versiones, "IURE=1.0.0.1|1|Nueva");
                    using (new Usuario().Y("Mensaje", m => { avisos[1] = TextoMensaje(m); m.Close(); }))
                        frm.btnVerificar.PerformClick();
                    Assert.Equal("Dispone de la última versión del IURE (1.0.0.0).", avisos[0]);
                    Assert.EndsWith("Versión 1.0.0.1 (obligatoria). Nueva", avisos[1]);
                    // The check also stores the web version it found.
                    Assert.Equal("1.0.0.1", Globales.DatosAplicacion.UltimaVersionWeb);

                    frm.dgvFormularios.CurrentCell = frm.dgvFormularios.Rows[0].Cells[0];
                    frm.btnAbrir.PerformClick();
                    // Abrir closes the selection window with OK and loads F1 as the current form,
                    // not as an import.
                    Assert.Equal(DialogResult.OK, frm.DialogResult);
                    Assert.False(frm.EsImportacion);
                    Assert.Equal("F1", Globales.FormularioActual.Formulario.Nombre);
                    Assert.Equal("Sociedad", Globales.FormularioActual.Formulario.DameClave("C1020"));

                    // Validar desde la ventana principal: avisos de validaciones recomendadas incumplidas.
                    AlAbrir<FrmValidacion>(v => { Assert.Contains(v.lvResultados.Items.Cast<ListViewItem>(), i => i.SubItems[1].Text == "101"); v.Close(); });
                    // Validar reports false while the window it shows lists the recommended check
                    // 101 as unmet.
                    Assert.False(FrmValidacion.Validar(Globales.FormularioActual));

                    // Answers Yes to the delete confirmation, after which the folder and its grid
                    // row are gone.
                    AlAbrir<Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje>(m => m.DialogResult = DialogResult.Yes);
                    frm.btnEliminar.PerformClick();
                    Assert.False(Directory.Exists(form));
                    Assert.Equal(0, frm.dgvFormularios.Rows.Count);
                }
            }
            finally
            {
                // Stopped in finally, so the port is freed even when an assertion fails.
                servicio.Detener();
            }
        }
    
        /// <summary>
        /// The toolkit's internal Msg enum and its static PostMessage, obtained through reflection
        /// so messages can be queued as the windowing system queues them.
        /// </summary>
        private static readonly Type tipoMsg = typeof(Control).Assembly.GetType("System.Windows.Forms.Msg");
        private static readonly System.Reflection.MethodInfo postear = typeof(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
            .GetMethod("PostMessage", System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.NonPublic, null, new[] { typeof(IntPtr), tipoMsg, typeof(IntPtr), typeof(IntPtr) }, null);

        /// <summary>
        /// Clic de usuario: el puntero va al punto (el centro, si no se da) y el control que hay debajo recibe los
        /// mensajes del botón izquierdo por la cola, como los del servidor X.
        /// </summary>
        private static void Clic(Control c, System.Drawing.Point? punto = null)
        {
            // Defaults to the center; a given point is in the control's client coordinates.
            System.Drawing.Point p = punto ?? new System.Drawing.Point(c.Width / 2, c.Height / 2);
            // Descends to the deepest child under the point, converting it through screen
            // coordinates at each level, so the messages reach the control the user would hit.
            for (Control hijo; (hijo = c.GetChildAtPoint(p)) != null; c = hijo)
                p = hijo.PointToClient(c.PointToScreen(p));
            // Moves the pointer there as well, for code that reads Cursor.Position.
            Cursor.Position = c.PointToScreen(p);
            // Mouse move, left button down with the left-button flag set, then left button up.
            // lParam packs y into the high 16 bits and x into the low ones: (10, 5) gives 5 << 16
            // | 10 = 327690.
            foreach (int msg in new[] { 0x200, 0x201, 0x202 })
                postear.Invoke(null, new object[] { c.Handle, Enum.ToObject(tipoMsg, msg), (IntPtr)(msg == 0x201 ? 1 : 0), (IntPtr)((p.Y << 16) | p.X) });
            // Processes the queued messages before returning, so the click's effects are visible
            // to the next line.
            Application.DoEvents();
        }

        /// <summary>
        /// Teclea en el control de la ventana que tiene el foco con los mensajes de cada tecla (abajo y arriba; el
        /// carácter lo saca el bucle de mensajes, sin mayúsculas), como los del servidor X; '\b' borra.
        /// Las mayúsculas y los signos llegan como el carácter que da el teclado.
        /// </summary>
        private static void Teclear(Control ventana, string texto)
        {
            // The loop follows ContainsFocus down to the focused control; Single throws if no
            // child, or more than one, contains the focus.
            Control c = ventana;
            while (!c.Focused) c = c.Controls.Cast<Control>().Single(h => h.ContainsFocus);
            foreach (char letra in texto)
            {
                // Digits, lowercase letters and backspace go as key down and key up, with the
                // uppercase character as the key code, and the message loop makes the character.
                // Anything else, such as uppercase letters, '/' or '_', is sent as a ready-made
                // character message. For example, 'b' sends key 'B' down and up.
                foreach (int msg in char.IsDigit(letra) || char.IsLower(letra) || letra == '\b' ? new[] { 0x100, 0x101 } : new[] { 0x102 })
                    postear.Invoke(null, new object[] { c.Handle, Enum.ToObject(tipoMsg, msg), (IntPtr)(msg == 0x102 ? letra : char.ToUpperInvariant(letra)), IntPtr.Zero });
                // Pumps messages after each character, so keys arrive in order.
                Application.DoEvents();
            }
        }

        /// <summary>
        /// Vigila que cada ventana que se abre llegue a pintarse; Mono sólo pinta con la cola vacía, cuando todo está
        /// dispuesto. La que en 10 s no se pinta se vacía y se cierra, para que la prueba acabe, y la prueba falla.
        /// </summary>
        private sealed class Vigia : IDisposable
        {
            /// <summary>
            /// Checks the open windows every 100 ms.
            /// </summary>
            private readonly Timer reloj = new Timer { Interval = 100 };
            /// <summary>
            /// The time at which each visible window was first seen.
            /// </summary>
            private readonly Dictionary<Form, DateTime> abiertas = new Dictionary<Form, DateTime>();
            private readonly HashSet<Form> pintadas = new HashSet<Form>();
            private string colgada;

            public Vigia()
            {
                // Windows are checked again on every tick, so one that never paints is caught 10 s
                // after it first appears.
                reloj.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().Where(x => x.Visible).ToList())
                        if (!abiertas.ContainsKey(f))
                        {
                            // A new window gets a Paint handler and an invalidation, so its first
                            // paint after this moment is noticed.
                            abiertas[f] = DateTime.Now;
                            f.Paint += (o, a) => pintadas.Add(f);
                            f.Invalidate();
                        }
                        else if (!pintadas.Contains(f) && DateTime.Now - abiertas[f] > TimeSpan.FromSeconds(10))
                        {
                            // Only the title of the first unpainted window is kept. Its controls
                            // are disposed and it is closed, so the test can end.
                            colgada = colgada ?? f.Text;
                            foreach (Control c in f.Controls.Cast<Control>().ToList())
                                c.Dispose();
                            f.Close();
                        }
                };
                reloj.Start();
            }

            public void Dispose()
            {
                reloj.Dispose();
                // Fails, naming the window, when any window stayed unpainted.
                Assert.True(colgada == null, "La ventana «" + colgada + "» no termina de disponerse y no se pinta.");
            }
        }

        [Fact]
        public void NuevoFormularioConAsistenteYComprobacionDelCif()
        {
            string nombreCif = "";
            Globales.FormPrincipal = new FrmPrincipal();
            using (new Vigia())
            using (FrmSeleccion frm = new FrmSeleccion())
            {
                frm.Show();
                // El usuario escribe en cada casilla tras pulsar en ella.
                Action<Form, string, string> escribir = (w, casilla, texto) => { Clic(Buscar<Control>(w, casilla)); Teclear(w, texto); };
                // Clic(frm.btnNuevo) opens the wizard; the CIF warning it raises is served by the
                // Mensaje step while the wizard action waits inside its click.
                using (new Usuario()
                    .Y("frmWizardCreacionFormulario", w =>
                    {
                        // Two Siguiente clicks pass the first wizard pages before the data fields.
                        Clic(Buscar<Control>(w, "btnSiguiente"));
                        Clic(Buscar<Control>(w, "btnSiguiente"));
                        escribir(w, "txtNombre", "nuevo");
                        // "b12345670" is rejected as a CIF by the next Siguiente.
                        escribir(w, "txtCIF", "b12345670");
                        escribir(w, "txtDescripcion", "alta");
                        // El CIF mal escrito se rechaza con un aviso; corregido, se pasa a la confirmación.
                        Clic(Buscar<Control>(w, "btnSiguiente"));
                        Control cif = Buscar<Control>(Buscar<Control>(w, "txtCIF"), "ctlTexto");
                        // Clicks 3 pixels from the right edge of the inner text box so the caret
                        // lands after the last character. Backspace and '4' then turn the ending
                        // "670" into "674".
                        Clic(cif, new System.Drawing.Point(cif.Width - 3, cif.Height / 2));
                        Teclear(w, "\b4");
                        Clic(Buscar<Control>(w, "btnSiguiente"));
                        Clic(Buscar<Control>(w, "btnFinalizar"));
                    })
                    .Y("Mensaje", m => { nombreCif = TextoMensaje(m); Clic(Buscar<Control>(m, "cmdAceptar")); }))
                    Clic(frm.btnNuevo);

                // The CIF warning is the only message seen, and the saved CIF appears uppercase as
                // B12345674.
                Assert.Equal("El CIF no es válido.", nombreCif);
                Assert.Equal(DialogResult.OK, frm.DialogResult);
                Formulario f = Globales.FormularioActual.Formulario;
                Assert.Equal(new[] { "nuevo", "B12345674", "alta" }, new[] { f.Nombre, f.CIF, f.Descripcion });
                Assert.True(File.Exists(Path.Combine(f.RutaDirectorio, "FORMULARIO.XML")));
                // The new form takes 2026 as its metadata year.
                Assert.Equal(2026, f.EjercicioMetadatos);
            }
        }

        [Fact]
        public void ImportaZipConAvisosYClavesNoCargadas()
        {
            // Key 9999999 is unknown to the client, and it must come back in the list of keys not
            // loaded.
            Persistencia.InfoFormulario info = new Persistencia.InfoFormulario
            {
                CIF = "B12345674", RazonSocial = "Sociedad", Descripcion = "Prueba", TipoCuestionario = "ATR", SubtipoCuestionario = "ATR",
                Ejercicio = 2026, EjercicioMetadatos = 2026, Version = "1.0",
                Claves = new Dictionary<string, string> { { "1010", "B12345674" }, { "1020", "Sociedad" }, { "9999999", "x" } }
            };
            MemoryStream xml = new MemoryStream();
            Persistencia.GenerarXML(info, true, false).Save(xml);
            // Rewound after Save, because reading a MemoryStream starts at its current position,
            // which Save left at the end.
            xml.Position = 0;
            string zip = Path.Combine(carpeta, "datos.zip");
            // Besides FORMULARIO.XML, the ZIP holds an unexpected datos.bin, which the import
            // reports in a warning.
            using (FileStream fs = File.Create(zip))
                Utiles.Comprimir.ComprimirEnMemoria(new Dictionary<string, Stream> { { "FORMULARIO.XML", xml }, { "datos.bin", new MemoryStream(new byte[] { 1 }) } }, 9, fs);

            string aviso = "";
            string[] claves = null;
            Globales.FormPrincipal = new FrmPrincipal();
            using (FrmSeleccion frm = new FrmSeleccion())
            {
                frm.Show();
                // Steps in the order the windows open: the import wizard, the warning about the
                // extra file, then the list of keys not loaded.
                using (new Usuario()
                    .Y("FrmImportarDatos", w =>
                    {
                        // Text is set directly on the wizard fields rather than typed.
                        Buscar<Control>(w, "txtFicheroDestino").Text = zip;
                        Pulsar(w, "btnSiguiente");
                        Buscar<Control>(w, "txtNombre").Text = "Importado";
                        Buscar<Control>(w, "txtDescripcion").Text = "Del ZIP";
                        Pulsar(w, "btnSiguiente");
                        Pulsar(w, "btnFinalizar");
                    })
                    .Y("Mensaje", m => { aviso = TextoMensaje(m); m.Close(); })
                    .Y("FrmClavesNoCargadas", c =>
                    {
                        claves = Buscar<DataGridView>(c, "DataGridView1").Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[0].Value).ToArray();
                        Pulsar(c, "btnCerrar");
                    }))
                    frm.btnImportar.PerformClick();

                Assert.Contains("'datos.bin' no es un archivo esperado", aviso);
                Assert.Equal(new[] { "9999999" }, claves);
                Assert.Equal(DialogResult.OK, frm.DialogResult);
                // The form is marked as imported; it keeps the description entered in the wizard
                // and the name from the XML.
                Assert.True(frm.EsImportacion);
                Assert.Equal("Del ZIP", Globales.FormularioActual.Formulario.Descripcion);
                Assert.Equal("Sociedad", Globales.FormularioActual.Formulario.DameClave("C1020"));
            }
        }
    
        [Fact]
        public void PrincipalRellenaValidaGuardaImprimeYAlCerrarPreguntaSiGuardar()
        {
            // An empty razón social leaves the required denominación blank.
            string xml = Path.Combine(CrearFormulario(""), "FORMULARIO.XML");
            FrmPrincipal frm = AbrirPrincipal();

            // Falta la denominación (obligatoria) y el código postal (recomendada).
            Assert.Equal(new[] { "Error 206", "Aviso 101" }, Validacion(frm));
            // Filling C1020 clears the error; the warning for the recommended postal code remains.
            Escribir(frm, "C1020", "Sociedad Nueva");
            Assert.Equal(new[] { "Aviso 101" }, Validacion(frm));
            // Saving writes the new value to FORMULARIO.XML.
            frm.mnuGuardar.PerformClick();
            Assert.Contains("Sociedad Nueva", File.ReadAllText(xml));

            // Imprimir: un trabajo más en la cola de CUPS (la impresora nula de la CI).
            int trabajos = TrabajosImpresion();
            // The job count is read before and after, so jobs already queued do not matter; the
            // new job is expected to be queued before the click returns.
            frm.mnuImprimir.PerformClick();
            Assert.Equal(trabajos + 1, TrabajosImpresion());
            // Ayuda: Mono abre el IURE.chm del directorio actual con el visor de MONO_HELP_VIEWER.
            string visor = Path.Combine(carpeta, "visor.sh");
            // A shell script that writes its first argument to a file named after itself plus
            // ".txt" ($0.txt), here visor.sh.txt.
            File.WriteAllText(visor, "#!/bin/sh\necho \"$1\" > \"$0.txt\"\n");
            // Made executable, and the test waits for chmod before the viewer is named.
            Process.Start("chmod", "+x \"" + visor + "\"").WaitForExit();
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", visor);
            frm.mnuAyuda.PerformClick();
            // Polls for the output file up to 50 × 100 ms = 5 s.
            for (int i = 0; i < 50 && !File.Exists(visor + ".txt"); i++) System.Threading.Thread.Sleep(100);
            // The argument is IURE.chm in the working directory, which the constructor set to
            // carpeta.
            Assert.Equal(Path.Combine(carpeta, "IURE.chm"), File.ReadAllText(visor + ".txt").Trim());

            // Cerrar con cambios: Cancelar deja la ventana abierta; Sí guarda y cierra.
            Escribir(frm, "C1024", "28001");
            string pregunta = "";
            // Cancel in the save question keeps the window open and leaves the change unsaved.
            using (new Usuario().Y("Mensaje", m => { pregunta = TextoMensaje(m); m.DialogResult = DialogResult.Cancel; }))
                frm.mnuCerrar.PerformClick();
            Assert.Equal("¿Desea guardar los cambios del formulario?", pregunta);
            Assert.True(frm.Visible);
            Assert.DoesNotContain("28001", File.ReadAllText(xml));
            // Yes saves 28001 and closes the window.
            using (new Usuario().Y("Mensaje", m => m.DialogResult = DialogResult.Yes))
                frm.mnuCerrar.PerformClick();
            Assert.False(frm.Visible);
            Assert.Contains("28001", File.ReadAllText(xml));
        }
    
        [Fact]
        public void ImporteTecleadoEnLaVentanaPrincipalSeGuarda()
        {
            string xml = Path.Combine(CrearFormulario("Sociedad"), "FORMULARIO.XML");
            FrmPrincipal frm = AbrirPrincipal();
            // El porcentaje del primer titular real, una clave numérica, tecleado en su casilla.
            Galvelor.AlviLia.NetTramitNet.NetTramitNet visor = frm.Depuracion.NetTramitNet;
            // C8230008 is the first real owner's percentage, a numeric key checked in the saved
            // XML.
            visor.SituarCampo(visor.Formulario.GetIdFV(0), "C8230008");
            // Clicking the visible edit box gives it focus, so Teclear, starting from the main
            // window, finds it.
            Clic(visor.Controls.Find("txtEdicio", true).First(c => c.Visible));
            Teclear(frm, "30");
            frm.mnuGuardar.PerformClick();
            System.Xml.XmlDocument guardado = new System.Xml.XmlDocument();
            guardado.Load(xml);
            // The saved value is the typed "30".
            Assert.Equal("30", Persistencia.ConsultarXML(guardado, true).Claves["8230008"]);
        }

        [Fact]
        public void DocumentosAdjuntaDosDesdeElEnlaceLosVeYQuitaUno()
        {
            CrearFormulario("Sociedad");
            FrmPrincipal frm = AbrirPrincipal();
            // A valid image, a file that claims to be a PDF but is plain text, and a text file.
            string jpg = Path.Combine(carpeta, "foto.jpg"), pdf = Path.Combine(carpeta, "malo.pdf"), txt = Path.Combine(carpeta, "nota.txt");
            MemoryStream imagen = new MemoryStream();
            // A 40×30 bitmap saved as JPEG in memory.
            using (System.Drawing.Bitmap bmp = new System.Drawing.Bitmap(40, 30))
                bmp.Save(imagen, System.Drawing.Imaging.ImageFormat.Jpeg);
            // La cabecera JFIF con la densidad de una foto, 96 ppp (libgdiplus no la escribe).
            byte[] jfif = imagen.ToArray();
            jfif[13] = 1; jfif[15] = 96; jfif[17] = 96;
            File.WriteAllBytes(jpg, jfif);
            File.WriteAllText(pdf, "no es un PDF");
            File.WriteAllText(txt, "Acta");

            // El diálogo de ficheros de Mono abre el Escritorio si no halla la última carpeta (~/.mono/mwf_config).
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", carpeta);
            string error = "", visto = "";
            string[] adjuntos = null, cabecera = null;
            // El tipo se marca y el fichero se busca: su ruta se escribe en el diálogo de Mono, que se acepta.
            Action<Form, string> elegir = (w, tipo) =>
            {
                // Picks the radio button by its text anywhere in the wizard, moves on, opens the
                // file chooser (the next DialogForm step), and moves on once the file is chosen.
                Clic(Descendientes(w).OfType<RadioButton>().Single(r => r.Text == tipo));
                Clic(Buscar<Control>(w, "btnSiguiente"));
                Clic(Buscar<Control>(w, "btnBuscarFichero"));
                Clic(Buscar<Control>(w, "btnSiguiente"));
            };
            Action<Form, string> abrir = (d, fichero) =>
            {
                // The file name box is the plain ComboBox in editable style; the exact type check
                // skips the dialog's combo boxes of derived types.
                Clic(Descendientes(d).OfType<ComboBox>().Single(c => c.GetType() == typeof(ComboBox) && c.DropDownStyle == ComboBoxStyle.DropDown));
                Teclear(d, fichero);
                // AcceptButton is the dialog's button that opens the typed file.
                Clic((Control)d.AcceptButton);
            };
            // Queue order follows the windows: the documents window first. Inside it, each link
            // click opens a document wizard, each wizard's search opens a file dialog, editing the
            // image opens the viewer, and unlinking it asks for confirmation.
            using (new Usuario()
                .Y("frmGestionDocumentos", g =>
                {
                    TabControl pestañas = Buscar<TabControl>(g, "TabControl1");
                    System.Drawing.Rectangle pestaña = pestañas.GetTabRect(1);
                    // Clicks the center of the second tab's header.
                    Clic(pestañas, new System.Drawing.Point(pestaña.X + pestaña.Width / 2, pestaña.Y + pestaña.Height / 2));
                    LinkLabel enlace = Buscar<LinkLabel>(g, "lnkLbAgregarDocumento");
                    // Each click on the drawn link text opens a document wizard, served by the two
                    // frmWizardDocumento steps.
                    Clic(enlace, PuntoDibujado(enlace, enlace.LinkColor));
                    Clic(enlace, PuntoDibujado(enlace, enlace.LinkColor));
                    usrDocumento[] docs = Buscar<Control>(g, "tabPageOtrosDocumentos").Controls.OfType<usrDocumento>().ToArray();
                    adjuntos = docs.Select(d => d.FicheroAsociado).ToArray();
                    // The JPEG is stored converted, so the attached image ends in ".tif".
                    usrDocumento foto = docs.Single(d => d.FicheroAsociado.EndsWith(".tif"));
                    // The first two bytes of the stored file and the type label shown for it.
                    cabecera = new[] { Encoding.ASCII.GetString(File.ReadAllBytes(foto.FicheroAsociado), 0, 2), Buscar<Control>(foto, "lblTipoImagen").Text };
                    Clic(Buscar<Control>(foto, "btnEditar"));
                    Clic(Buscar<Control>(foto, "btnDesasociar"));
                    Clic(Buscar<Control>(g, "btnCerrar"));
                })
                .Y("frmWizardDocumento", w =>
                {
                    // Un PDF que no lo es se rechaza; un JPEG se adjunta convertido a TIFF.
                    elegir(w, "Documento (.pdf)");
                    // The fake PDF leaves this error text and the wizard stays open; two Anterior
                    // clicks return to the type choice.
                    error = Buscar<Control>(w, "lblError").Text;
                    Clic(Buscar<Control>(w, "btnAnterior"));
                    Clic(Buscar<Control>(w, "btnAnterior"));
                    elegir(w, "Imagen (.jpg)");
                    Clic(Buscar<Control>(w, "btnFinalizar"));
                })
                .Y("DialogForm", d => abrir(d, pdf))
                .Y("DialogForm", d => abrir(d, jpg))
                .Y("frmWizardDocumento", w =>
                {
                    elegir(w, "Texto (.txt)");
                    Clic(Buscar<Control>(w, "btnFinalizar"));
                })
                .Y("DialogForm", d => abrir(d, txt))
                .Y("frmVisor", v => { visto = Buscar<ToolStrip>(v, "barra").Items["lblPagina"].Text; v.Close(); })
                .Y("Mensaje", m => Clic(Buscar<Control>(m, "cmdSi"))))
                frm.mnuDocumentos.PerformClick();

            string otros = Globales.FormularioActual.Formulario.RutaOtrosDocumentosTMP();
            Assert.Equal("El fichero 'malo.pdf' no tiene un formato correcto de 'PDF'.", error);
            // Both attachments are in the temporary other-documents folder.
            Assert.Equal(new[] { "foto.tif", "nota.txt" }.Select(n => Path.Combine(otros, n)), adjuntos.OrderBy(n => n));
            // A TIFF file starts with "II" or "MM", its byte-order mark.
            Assert.Contains(cabecera[0], new[] { "II", "MM" });
            Assert.Equal(".tif", cabecera[1]);
            Assert.Equal("Página 1 de 1", visto);
            // After unlinking, only the text file remains on disk.
            Assert.Equal(new[] { Path.Combine(otros, "nota.txt") }, Directory.GetFiles(otros));
        }

        private static IEnumerable<Control> Descendientes(Control c)
        {
            // Every descendant, each control followed by its own descendants, depth first.
            return c.Controls.Cast<Control>().SelectMany(h => new[] { h }.Concat(Descendientes(h)));
        }

        /// <summary>Centro de lo que se ve en pantalla del color dado dentro del control (lo que el usuario señala).</summary>
        private static System.Drawing.Point PuntoDibujado(Control c, System.Drawing.Color color)
        {
            // Refresh paints now, so the screen copy shows the current drawing.
            c.Refresh();
            using (System.Drawing.Bitmap pantalla = new System.Drawing.Bitmap(c.Width, c.Height))
            {
                using (System.Drawing.Graphics g = System.Drawing.Graphics.FromImage(pantalla))
                    g.CopyFromScreen(c.PointToScreen(System.Drawing.Point.Empty), System.Drawing.Point.Empty, c.Size);
                System.Drawing.Point[] puntos = (from x in Enumerable.Range(0, c.Width) from y in Enumerable.Range(0, c.Height)
                                                 where pantalla.GetPixel(x, y).ToArgb() == color.ToArgb() select new System.Drawing.Point(x, y)).ToArray();
                // Fails when no pixel of that color is on screen, for example when the control is
                // hidden.
                Assert.NotEmpty(puntos);
                // The center of the bounding box of the matching pixels: matches spanning x 4–60
                // and y 2–12 give (32, 7).
                return new System.Drawing.Point((puntos.Min(p => p.X) + puntos.Max(p => p.X)) / 2, (puntos.Min(p => p.Y) + puntos.Max(p => p.Y)) / 2);
            }
        }
    
        [Fact]
        public void HuellaDigitalGeneraPaqueteYPdfs()
        {
            CrearFormulario("Sociedad");
            FrmPrincipal frm = AbrirPrincipal();
            Formulario f = Globales.FormularioActual.Formulario;

            // Paquete .zip.previo, PDFs de huella e instancia y Huella.txt con su SHA-256.
            string final = "";
            // The generation wizard: one Siguiente, read the final summary, then Finalizar.
            using (new Usuario().Y("FrmGeneracionEnvio", g =>
            {
                Pulsar(g, "btnSiguiente");
                final = Buscar<Control>(g, "UsrInfoFinalizado1").Controls.Find("lbInfo", true)[0].Text;
                Pulsar(g, "btnFinalizar");
            }))
                frm.mnuGenerarHuella.PerformClick();
            // The package is NombreFicheroZip plus ".previo" in the presentation folder.
            string presentacion = f.RutaDirectorioPresentacion, zip = Path.Combine(presentacion, f.NombreFicheroZip + ".previo");
            string huella = File.ReadAllText(f.RutaFicheroHuella);
            // The fingerprint file holds the Base64 SHA-256 of that package, and the final page of
            // the wizard shows the same value.
            Assert.Equal(Utiles.CalculoSHA256.ObtnerSHA256Base64(zip), huella);
            Assert.Contains(huella, final);
            // Each of the three PDFs must start with the "%PDF" header.
            foreach (string pdf in new[] { f.NombreFicheroHuellaCertificadoPDFPrevio, f.NombreFicheroInstanciaHuellaPDFPrevio, f.NombreFicheroHuellaPDF })
                Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(presentacion, pdf)));
            using (FileStream fs = File.OpenRead(zip))
                Assert.Contains("FORMULARIO.XML", Utiles.Comprimir.DescomprimirEnMemoria(fs).Keys);
        }

        /// <summary>Botón del asistente de 069 (sus botones no tienen nombre) por su texto.</summary>
        private static void PulsarTexto(Control padre, string texto)
        {
            // A depth-first search over the descendants for a Button with that text.
            foreach (Control c in padre.Controls)
            {
                if (c is Button b && b.Text == texto) { b.PerformClick(); return; }
                PulsarTexto(c, texto);
            }
        }

        [Fact]
        public void PresentacionTelematicaEInformacionDelUltimoEnvio()
        {
            // A presentation service on port 8070 with one subscriber whose identifier is the same
            // as the certificate's SERIALNUMBER.
            ServicioPresentacion.Servicio servicio = new ServicioPresentacion.Servicio(8070, new ServicioPresentacion.Abonado("00000000T", "Ana", "Ruiz", ""));
            servicio.Iniciar();
            // Certificado autofirmado instalado con certmgr, como lo instala un usuario.
            CertificadoInstalado certificado = new CertificadoInstalado("CN=Presentante IURE de Prueba, SERIALNUMBER=00000000T");
            // Los puestos que presentan trabajan en es-ES (RalvaRia lee así sus fechas).
            System.Globalization.CultureInfo cultura = System.Threading.Thread.CurrentThread.CurrentCulture;
            // Set on this thread and restored in finally.
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("es-ES");
            try
            {
                CrearFormulario("Sociedad");
                FrmPrincipal frm = AbrirPrincipal();
                Formulario f = Globales.FormularioActual.Formulario;
                // A fingerprint is generated first, so the certificate PDF exists to be copied.
                using (new Usuario().Y("FrmGeneracionEnvio", g => { Pulsar(g, "btnSiguiente"); Pulsar(g, "btnFinalizar"); }))
                    frm.mnuGenerarHuella.PerformClick();

                // Telemática completa con el CAF (el certificado de la huella, firmado) y, en la pantalla final, "Presentación Telemática".
                string caf = Path.Combine(carpeta, "CAF.pdf");
                // The fingerprint certificate PDF is copied outside the presentation folder and
                // given as the CAF.
                File.Copy(Path.Combine(f.RutaDirectorioPresentacion, f.NombreFicheroHuellaCertificadoPDFPrevio), caf);
                string resultado = "", pregunta = "";
                using (new Usuario()
                    .Y("FrmGeneracionEnvio", g =>
                    {
                        // Two Siguiente clicks reach the CAF page. The CAF path is set there,
                        // three more Siguiente clicks and one Anterior follow, and then Finalizar.
                        Pulsar(g, "btnSiguiente");
                        Pulsar(g, "btnSiguiente");
                        Buscar<Control>(g, "txtFicheroPDF").Text = caf;
                        Pulsar(g, "btnSiguiente");
                        Pulsar(g, "btnSiguiente");
                        Pulsar(g, "btnSiguiente");
                        Pulsar(g, "btnAnterior");
                        Pulsar(g, "btnFinalizar");
                    })
                    .Y("Mensaje", m => { pregunta = TextoMensaje(m); m.DialogResult = DialogResult.Yes; })
                    .Y("FrmEnvioWizard", w =>
                    {
                        // The sending wizard's buttons have no names, so they are found by their
                        // text.
                        PulsarTexto(w, "Siguiente >");
                        PulsarTexto(w, "Siguiente >");
                        PulsarTexto(w, "Siguiente >");
                        // The final page text is compared later with the stored information about
                        // the last submission.
                        resultado = Buscar<Control>(w, "FinEnvioAplicacionText").Text;
                        PulsarTexto(w, "Finalizar");
                    })
                    // Con PruebasEnvio, RalvaRia avisa de que usa las direcciones de prueba (el sustituto).
                    .Y("MessageBoxForm", m => m.DialogResult = DialogResult.OK)
                    .Y("frmSeleccionCertificados", c =>
                    {
                        foreach (string nombre in new[] { "cboCertificadoFicheros", "cboCertificadoMensaje" })
                        {
                            // Both combo boxes pick the item shown as the test certificate's CN;
                            // First throws if the certificate is not listed.
                            ComboBox combo = Buscar<ComboBox>(c, nombre);
                            combo.SelectedIndex = Enumerable.Range(0, combo.Items.Count).First(i => combo.GetItemText(combo.Items[i]) == "Presentante IURE de Prueba");
                        }
                        Pulsar(c, "btnAceptar");
                    })
                    .Y("frmConfirmarEnvio", c =>
                    {
                        // An email address and no retention request are entered before confirming.
                        Buscar<Control>(c, "txtPresentanteCorreoElectronico").Text = "abonado@prueba.es";
                        Buscar<ComboBox>(c, "cboSolicitaRetencion").SelectedValue = "N";
                        Pulsar(c, "btnAceptar");
                    }))
                    frm.mnuPresentar.PerformClick();

                // El CAF sin código de barras de la huella: se le añade una hoja con ella.
                Assert.EndsWith(File.ReadAllText(f.RutaFicheroHuella).Trim(), pregunta);
                Assert.StartsWith("Formulario correctamente enviado.", resultado);
                // The service recorded exactly one submission, with registration code 00028.
                Assert.Equal("00028", Assert.Single(servicio.Envios)["codigoRegistro"]);
                // Información del último envío: lo guardado en ENVIO.XML.
                string mensaje = "", acuse = "";
                using (new Usuario().Y("FrmInfoEnvio", i =>
                {
                    mensaje = Buscar<Control>(i, "txtMensaje").Text;
                    acuse = Buscar<Control>(i, "txtPathAcuse").Text;
                    Pulsar(i, "btnFinalizar");
                }))
                    frm.mnuInfoEnvio.PerformClick();
                // Carriage returns are dropped on both sides, so only the text is compared.
                Assert.Equal(resultado.Replace("\r", ""), mensaje.Replace("\r", ""));
                Assert.EndsWith("_Acuse_Entrada.Pdf", acuse);
                Assert.True(File.Exists(acuse));
            }
            finally
            {
                // Restores the culture, stops the service, then removes the certificate and its
                // key, in that order even when an assertion fails.
                System.Threading.Thread.CurrentThread.CurrentCulture = cultura;
                servicio.Detener();
                certificado.Dispose();
            }
        }
    
    }
}
