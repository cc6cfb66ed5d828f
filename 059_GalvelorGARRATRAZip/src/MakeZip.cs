using System;
using System.IO;
using ICSharpCode.SharpZipLib.Zip;
using System.Runtime.InteropServices;
using System.Collections.Generic;

namespace Galvelor.GARRATRA.Zip {
	[ClassInterface(ClassInterfaceType.AutoDual)]
	public sealed class MakeZip {
		private int nivellComp; //fixa el nivell de compressio del fitxer zip resultant
		private List<string> arrNoms; //array de noms del fitxers dedins de la nova carpeta

		public MakeZip() {
			nivellComp = 9; //nivell maxim per defecte
			arrNoms = new List<string>();
		}

		/// <summary>
		/// Metode que genera un fitxer zip amb els noms dels arxius especificats en 
		/// un array
		/// </summary>
		/// <param name="fileOut">el fitxer en sortida comprimit .zip</param>
		public void Compress(string fileOut) {
			ZipOutputStream zipOutS = null;
			FileStream fs = null;
			try {
				zipOutS = new ZipOutputStream(File.Create(fileOut));
				zipOutS.SetLevel(this.NivellComp);

				string nomf = "";
				for( int cont = 0; cont < arrNoms.Count; cont++ ) {
					nomf = arrNoms[cont];

					//-- Obtener la fecha de última modificación y el tamaño del fichero
					FileInfo fi = new FileInfo(nomf);

					//-- Lecutura de datos
					fs = fi.OpenRead();
					byte[] buffer = new byte[fs.Length];
					fs.Read(buffer, 0, buffer.Length);

					ZipEntry entry = new ZipEntry(Path.GetFileName(arrNoms[cont]));

					//-- Agrear date/time y size, para que en la extracción recupere la fecha original
					entry.DateTime = fi.LastWriteTime;
					entry.Size = fs.Length;

					fs.Close();
					fs = null;

					//-- Comprimir
					zipOutS.PutNextEntry(entry);
					zipOutS.Write(buffer, 0, buffer.Length);
				}
			} finally {
				if( zipOutS != null ) {
					zipOutS.Finish();
					zipOutS.Flush();
					zipOutS.Close();
				}

				if( fs != null ) {
					fs.Close();
				}
			}
		}

		/// <summary>
		/// Metode que genera un fitxer zip amb els noms dels arxius especificats en 
		/// un array
		/// </summary>
		/// <param name="basePathIn">directori sobre el que es generara el nou fitxer</param>
		/// <param name="fileOut">el fitxer en sortida comprimit .zip</param>
		public void Compress(string basePathIn, string fileOut) {

			ZipOutputStream zipOutS = null;
			FileStream fs = null;
			try {
				zipOutS = new ZipOutputStream(File.Create(fileOut));
				zipOutS.SetLevel(this.NivellComp);

				if( !basePathIn.EndsWith(@"\") ) {
					basePathIn += @"\";
				}

				string nomf = "";
				for( int cont = 0; cont < arrNoms.Count; cont++ ) {
					nomf = basePathIn + arrNoms[cont];
					//-- Obtener la fecha de última modificación y el tamaño del fichero
					FileInfo fi = new FileInfo(nomf);

					//-- Lecutura de datos
					fs = fi.OpenRead();
					byte[] buffer = new byte[fs.Length];
					fs.Read(buffer, 0, buffer.Length);

					ZipEntry entry = new ZipEntry(arrNoms[cont]);

					//-- Agrear date/time y size, para que en la extracción recupere la fecha original
					entry.DateTime = fi.LastWriteTime;
					entry.Size = fs.Length;

					fs.Close();
					fs = null;

					//-- Comprimir
					zipOutS.PutNextEntry(entry);
					zipOutS.Write(buffer, 0, buffer.Length);
				}
			} finally {
				if( zipOutS != null ) {
					zipOutS.Finish();
					zipOutS.Close();
				}

				if( fs != null ) {
					fs.Close();
				}
			}
		}

		/// <summary>
		/// Descomprimir
		/// </summary>
		/// <param name="basePathDesti">directorio de salida de los archivos</param>
		/// <param name="fileIn">Archivo en formato zip</param>
		public void DeCompress(string basePathDesti, string fileIn) {
			FileStream fs = null;
			ZipInputStream zipInStream = null;
			try {
				zipInStream = new ZipInputStream(File.OpenRead(fileIn));

				if( !basePathDesti.EndsWith(@"\") ) {
					basePathDesti += @"\";
				}

				ZipEntry theEntry;
				while( (theEntry = zipInStream.GetNextEntry()) != null ) {
					Console.WriteLine(theEntry.Name);

					string directoryName = basePathDesti + Path.GetDirectoryName(theEntry.Name);

					string fileName = Path.GetFileName(theEntry.Name);

					if( !DentroDeRuta(basePathDesti, directoryName) ) {
						throw new IOException("La entrada del Zip queda fuera del directorio de salida: " + theEntry.Name);
					}

					Directory.CreateDirectory(directoryName);

					if( fileName != String.Empty ) {
						fileName = basePathDesti + theEntry.Name;

						if( !DentroDeRuta(basePathDesti, fileName) ) {
							throw new IOException("La entrada del Zip queda fuera del directorio de salida: " + theEntry.Name);
						}

						FileInfo fi = new FileInfo(fileName);

						fs = fi.Create();

						//-- Descomprimir y guardar el archivo
						int size = 0;
						byte[] data = new byte[2048];

						while( true ) {
							if( theEntry.Size != 0 ) {
								size = zipInStream.Read(data, 0, data.Length);
							}
							if( size <= 0 ) {
								break;
							}

							fs.Write(data, 0, size);
						}
						fs.Close();
						fs = null;

						//-- Recuperar la fecha original
						fi.LastWriteTime = theEntry.DateTime;
					}
				}
			} finally {
				if( zipInStream != null ) {
					zipInStream.Close();
				}

				if( fs != null ) {
					fs.Close();
				}
			}
		}

		/// <summary>
		/// Agrega un fichero a la lista de ficheros de entrada
		/// </summary>
		/// <param name="nomFileIn">El nombre del fitxer que volem agregar al zip</param>
		public void AddFileIn(string nomFileIn) {
			arrNoms.Add(nomFileIn);
		}

		/// <summary>
		/// Reseteja la llista de fitxers de entrada
		/// </summary>
		public void ResetFileIn() {
			arrNoms.Clear();
		}

		/// <summary>
		/// Indica si la ruta queda dentro del directorio base
		/// </summary>
		private static bool DentroDeRuta(string baseDir, string ruta) {
			string baseFull = Path.GetFullPath(baseDir);
			if( !baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) ) {
				baseFull += Path.DirectorySeparatorChar;
			}
			string full = Path.GetFullPath(ruta);
			if( !full.EndsWith(Path.DirectorySeparatorChar.ToString()) ) {
				full += Path.DirectorySeparatorChar;
			}
			return full.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase);
		}

		/// <summary>
		/// Fixa el nivell de compressio del zip resultant
		/// </summary>
		public int NivellComp {
			get {
				return this.nivellComp;
			}
			set {
				if( value < 1 ) {
					this.nivellComp = 1;
				} else if( value > 9 ) {
					this.nivellComp = 9;
				} else {
					this.nivellComp = value;
				}
			}
		}
	}
}
