using ICSharpCode.SharpZipLib.Zip;
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace Galvelor.GARRATRA.Zip {
	/// <summary>
	/// Componente para escribir en ficheros Zip a partir de nativo
	/// </summary>
	[ClassInterface(ClassInterfaceType.AutoDual)]
	public class EscrituraZipCOM {
		/// <summary>
		/// Añade el fichero al zip suministrado, si no existe lo crea
		/// </summary>
		/// <param name="zip">Fichero Zip contenedor</param>
		/// <param name="fichero">Fichero a añadir al Zip (incluido path)</param>
		/// <param name="sobreescribir">Sobreescribir fichero si existe en el Zip con el mismo nombre</param>
		/// <param name="error">Devuelve en este parámetro el error, caso de error
		/// "Fichero duplicado en el Zip: {ruta}\{fichero}" --> Quiere decir que el fichero que se intenta añadir ya existe en el Zip. Usando sobreescribir = true se puede ignorar este error
		/// </param>
		/// <returns></returns>
		[DispId(1)]
		public bool AnadirFichero(string zip, string fichero, bool sobreescribir, ref string error) {
			ZipFile zipFile = null;
			error = string.Empty;
			try {
				//-- Comprobar si existe zip, si no crearlo
				if( File.Exists(zip) ) {
					zipFile = new ZipFile(zip);
					if( sobreescribir == false ) {
						if( zipFile.FindEntry(Path.GetFileName(fichero), true) > -1 ) {
							//-- Fichero en uso
							error = "Fichero duplicado en el Zip: " + fichero;
							return false;
						}
					}
				} else {
					zipFile = ZipFile.Create(zip);
				}

				zipFile.BeginUpdate();
				zipFile.Add(fichero, Path.GetFileName(fichero));
				zipFile.CommitUpdate();
			} catch( Exception ex ) {
				error = ex.ToString();
				return false;
			} finally {
				if( zipFile != null ) {
					zipFile.Close();
				}
			}

			return true;
		}

		/// <summary>
		/// Añade el fichero al zip suministrado, si no existe lo crea
		/// </summary>
		/// <param name="zip">Fichero Zip contenedor</param>
		/// <param name="fichero">Fichero a añadir al Zip (incluido path)</param>
		/// <param name="sobreescribir">Sobreescribir fichero si existe en el Zip con el mismo nombre</param>
		/// <param name="nombreinterno">Nombre del fichero dentro del Zip</param>
		/// <param name="error">Devuelve en este parámetro el error, caso de error
		/// "Fichero duplicado en el Zip: {ruta}\{fichero}" --> Quiere decir que el fichero que se intenta añadir ya existe en el Zip. Usando sobreescribir = true se puede ignorar este error
		/// </param>
		/// <returns></returns>
		[DispId(2)]
		public bool AnadirFicheroRenombrando(string zip, string fichero, bool sobreescribir, string nombreinterno, ref string error) {
			ZipFile zipFile = null;
			error = string.Empty;
			try {
				//-- Comprobar si existe zip, si no crearlo
				if( File.Exists(zip) ) {
					zipFile = new ZipFile(zip);
					if( sobreescribir == false ) {
						if( zipFile.FindEntry(Path.GetFileName(nombreinterno), true) > -1 ) {
							//-- Fichero en uso
							error = "Fichero duplicado en el Zip: " + fichero;
							return false;
						}
					}
				} else {
					zipFile = ZipFile.Create(zip);
				}

				zipFile.BeginUpdate();
				zipFile.Add(fichero, Path.GetFileName(nombreinterno));
				zipFile.CommitUpdate();
			} catch( Exception ex ) {
				error = ex.ToString();
				return false;
			} finally {
				if( zipFile != null ) {
					zipFile.Close();
				}
			}

			return true;
		}

	}
}
