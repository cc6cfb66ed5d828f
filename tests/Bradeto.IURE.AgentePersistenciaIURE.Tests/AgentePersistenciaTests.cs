/*
 * Checks that AgentePersistencia stores a form's window layout and default grid settings as XML
 * under XDG_DATA_HOME/IURE and reads them back. A window saved on close by one Formulario is
 * restored by a second one with the same Name. Default settings live in their own folder and give
 * null when they are missing or unreadable.
 */
using System;
using System.Drawing;
using System.IO;
using System.Xml;
using Xunit;

namespace Bradeto.IURE.AgentePersistenciaIURE.Tests
{
    public class AgentePersistenciaTests
    {
        [Fact]
        public void LaVentanaRecuperaSuDisposicionDelDisco()
        {
            string datos = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            // Points the data folder to a new temporary directory, so the test starts with no
            // saved files.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", datos);
            Rectangle posicion = new Rectangle(150, 120, 420, 310);
            using (var f1 = new Galvelor.GARRATRA.Controles.Formulario.Formulario { Name = "frmGestionDocumentos" })
            {
                f1.Show();
                // Loaded after Show here; the bounds set next are what the close writes.
                f1.Persistencia.Cargar(new AgentePersistencia());
                f1.Bounds = posicion;
                f1.Close();
            }
            // Exactly one XML file exists after the close, which shows the layout was written
            // then.
            Assert.Single(Directory.GetFiles(Path.Combine(datos, "IURE", "Configuracion"), "*.xml"));
            using (var f2 = new Galvelor.GARRATRA.Controles.Formulario.Formulario { Name = "frmGestionDocumentos" })
            {
                // Loaded before Show this time, and the saved bounds are in place when the window
                // appears.
                f2.Persistencia.Cargar(new AgentePersistencia());
                f2.Show();
                Assert.Equal(posicion, f2.Bounds);
            }

            // La configuración por defecto va aparte; un código sin fichero o un fichero dañado no da nada.
            AgentePersistencia agente = new AgentePersistencia();
            XmlDocument config = new XmlDocument();
            config.LoadXml("<Config ancho=\"7\"/>");
            agente.GuardarConfigDefecto("", "rejilla", config);
            // A default saved under code "" is found under code "otro", while Cargar finds nothing
            // for "" because no user file was written for "rejilla".
            Assert.Equal("7", agente.CargarConfigDefecto("otro", "rejilla").DocumentElement.GetAttribute("ancho"));
            Assert.Null(agente.Cargar("", "rejilla"));
            // Takes the first file in ConfiguracionDef, the only one written above, and replaces
            // it with invalid XML.
            File.WriteAllText(Directory.GetFiles(Path.Combine(datos, "IURE", "ConfiguracionDef"))[0], "<roto");
            Assert.Null(agente.CargarConfigDefecto("", "rejilla"));
        }
    }
}
