/*
 * Reads and writes XML configuration documents as files, one per code, in a per-user folder and a
 * machine-wide default folder that the constructor creates if they are missing. Each code is
 * hashed into a fixed-length file name, so the same code always maps to the same file in either
 * folder. Loads return null when the file is absent or anything fails. Saves swallow every
 * exception. Saving a default also grants the world group full control over the written file.
 */
using System;
using System.Text;
using Galvelor.GARRATRA.Controles.Persistencia;
using System.Xml;
using System.IO;
using System.Security.Principal;
using System.Security.Cryptography;
using System.Security.AccessControl;
using Galvelor.GARRATRA.Controles;

namespace Bradeto.IURE.AgentePersistenciaIURE {
	public sealed class AgentePersistencia : IAgentePersistencia {
		private string DirectorioConfigLocal;
		private string DirectorioConfigComun;

		/// <summary>
		/// Constructor.
		/// </summary>
		public AgentePersistencia() {
			DirectorioConfigLocal = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "IURE","Configuracion");
			if (!Directory.Exists(DirectorioConfigLocal))	Directory.CreateDirectory(DirectorioConfigLocal);
			// En Linux la carpeta común de datos (/usr/share) no admite escritura: se usa la del usuario.
			Environment.SpecialFolder carpetaComun = Environment.OSVersion.Platform == PlatformID.Unix ? Environment.SpecialFolder.LocalApplicationData : Environment.SpecialFolder.CommonApplicationData;
			DirectorioConfigComun = Path.Combine(Environment.GetFolderPath(carpetaComun), "IURE","ConfiguracionDef");
			if (!Directory.Exists(DirectorioConfigComun)) Directory.CreateDirectory(DirectorioConfigComun);
		}

		#region IAgentePersistencia Members

		public Rol ObtenerRol() {
			return Rol.Editor;
		}

		public XmlDocument Cargar(string ensamblado, string codigo) {
			try {
				XmlDocument doc = new XmlDocument();
				string filename = ObtenerRutaFichero(codigo);
				// A missing file and an unreadable file both give null, so callers cannot tell
				// them apart.
				if (!File.Exists(filename)) return null;
				doc.Load(filename);
				return doc;
			} catch (Exception) {
				return null;
			}
		}

		public XmlDocument CargarConfigDefecto(string ensamblado, string codigo) {
			try {
				XmlDocument doc = new XmlDocument();
				string filename = ObtenerRutaFicheroComun(codigo);
				if (!File.Exists(filename)) return null;
				doc.Load(filename);
				return doc;
			} catch (Exception) {
				return null;
			}
		}

		public void Guardar(string ensamblado, string codigo, XmlDocument config) {
			try {
				string filename = ObtenerRutaFichero(codigo);
				// Overwrites any earlier file for the same code; a failed write leaves no trace
				// for the caller.
				config.Save(filename);
			} catch (Exception) {
			}
		}

		public void GuardarConfigDefecto(string ensamblado, string codigo, XmlDocument config) {
			try {
				string filename = ObtenerRutaFicheroComun(codigo);
				config.Save(filename);

				// Permitir a los demás usuarios de la máquina el control total sobre el fichero.
				var everyone = new SecurityIdentifier(WellKnownSidType.WorldSid, null).
					Translate(typeof(NTAccount)) as NTAccount;
				// Runs only after the save succeeds. If a later step throws, the file stays
				// written with its inherited permissions.
				FileSecurity fileSecurity = File.GetAccessControl(filename);
				FileSystemAccessRule fullControlAccess = new FileSystemAccessRule(everyone.ToString(),
					FileSystemRights.FullControl, AccessControlType.Allow);
				// Adds the rule to the file's existing entries rather than replacing them.
				fileSecurity.AddAccessRule(fullControlAccess);
				File.SetAccessControl(filename, fileSecurity);
			} catch (Exception) {
			}
		}

		#endregion


		private string ObtenerNombre(string codigo) {
			// ASCII encoding turns each non-ASCII character into '?', so codes that differ only in
			// such characters share one file.
			byte[] bytesCodigo = Encoding.ASCII.GetBytes(codigo);
			MD5 md5 = MD5.Create();
			// MD5 yields 16 bytes, which Base64 turns into 24 characters ending in "==". Replacing
			// '/' keeps the name free of path separators, giving names of 24 characters plus
			// ".xml".
			return Convert.ToBase64String(md5.ComputeHash(bytesCodigo, 0, bytesCodigo.Length)).Replace("\\", "X").Replace("/", "X");
		}

		private string ObtenerRutaFichero(string codigo) {
			return Path.Combine(DirectorioConfigLocal, ObtenerNombre(codigo) + ".xml");
		}
		private string ObtenerRutaFicheroComun(string codigo) {
			return Path.Combine(DirectorioConfigComun, ObtenerNombre(codigo) + ".xml");
		}

	}
}
