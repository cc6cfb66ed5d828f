using ICSharpCode.SharpZipLib.Zip;
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;

namespace Galvelor.GARRATRA.Zip {
  /// <summary>
  /// Componente para leer ficheros de un Zip a partir de nativo
  /// </summary>
  [ClassInterface(ClassInterfaceType.AutoDual)]
  public class LecturaZipCOM {

    private bool init;
    private string zip;
    private List<ZipEntry> dirZip = new List<ZipEntry>(500);

    /// <summary>
    /// Constructor. Inicializa las estructuras
    /// </summary>
    public LecturaZipCOM() {
      dirZip = new List<ZipEntry>(500);
      init = false;
    }

    /// <summary>
    /// Lee el directorio del Zip y lo carga en memoria junto a la información de los ficheros contenidos
    /// </summary>
    /// <param name="ficheroZip">Ruta del fichero Zip</param>
    /// <param name="error">Parámetro en el que se retorna la descripción del error, caso de producirse alguna excepción</param>
    /// <returns>true si OK. false si se produce un error</returns>
    [DispId(1)]
    public bool LecturaDirectorio(string ficheroZip, ref string error) {

      error = string.Empty;
      try {
        dirZip.Clear();
        ZipInputStream s = new ZipInputStream(System.IO.File.OpenRead(ficheroZip));
				zip = ficheroZip;

				ZipEntry theEntry;
				while( (theEntry = s.GetNextEntry()) != null ) {
					if( theEntry.IsFile && theEntry.Name != String.Empty ) {
						dirZip.Add(theEntry);
					}
				}

				s.Close();
				s.Dispose();

        init = true;
      } catch( Exception ex ) {
        error = ex.ToString();
        return false;
      }

      return true;
    }

    /// <summary>
    /// Devuelve el número de ficheros comprimidos en el Zip
    /// </summary>
    /// <param name="error">Parámetro en el que se retorna la descripción del error, caso de producirse alguna excepción</param>
    [DispId(2)]
    public int NumFicheros(ref string error) {
      error = string.Empty;
      if( !init ) {
        error = ErrorNoInit();
        return -1;
      }

      return dirZip.Count;
    }

    /// <summary>
    /// Devuelve la información de un fichero contenido en el Zip
    /// </summary>
    /// <param name="indice">Indice del fichero a consultar sobre la colección de ficheros comprimidos en el Zip</param>
    /// <param name="nombreInterno">Parámetro que devuelve el nombre del fichero comprimido en el Zip</param>
    /// <param name="directorioInterno">Parámetro que devuelve el path del fichero comprimido en el Zip, caso de que el fichero no esté en el raiz del Zip</param>
    /// <param name="tamano">Parámetro que devuelve el tamaño del fichero</param>
    /// <param name="error">Parámetro en el que se retorna la descripción del error, caso de producirse alguna excepción</param>
    /// <returns>true si OK. false si se produce un error</returns>
    [DispId(3)]
    public bool InfoFichero(int indice, ref string nombreInterno, ref string directorioInterno, ref int tamano, ref string error) {
      error = string.Empty;
      if( !init ) {
        error = ErrorNoInit();
        return false;
      }
      if( indice >= dirZip.Count ) {
        error = ErrorFueraRango();
        return false;
      }

      try {
        directorioInterno = Path.GetDirectoryName(dirZip[indice].Name);
        nombreInterno = Path.GetFileName(dirZip[indice].Name);
        tamano = (int)dirZip[indice].Size;
      } catch( Exception ex ) {
        error = ex.ToString();
        return false;
      }

      return true;
    }

    /// <summary>
    /// Extrae el fichero, del Zip , a memoria
    /// </summary>
    /// <param name="indice">Indice del fichero a extraer sobre la colección de ficheros comprimidos en el Zip</param>
    [DispId(4)]
    public byte[] ExtraerEnMemoria(int indice) {
      //-- Parámetros de salida
      byte[] ret = null;

      //-- Parámetros de control
      string error = string.Empty;
      if( !init ) {
        error = ErrorNoInit();
        throw new Exception(error);
      }
      if( indice >= dirZip.Count ) {
        error = ErrorFueraRango();
        throw new Exception(error);
      }

      ZipInputStream zipInStream = new ZipInputStream(System.IO.File.OpenRead(zip));

      ZipEntry theEntry;
      while( (theEntry = zipInStream.GetNextEntry()) != null ) {
        if( theEntry.Name == dirZip[indice].Name ) {
          //-- Pasamos a bytes todo el fichero
          MemoryStream mems = new MemoryStream();

          int bytes = 0;
          byte[] data = new byte[2048];

          while( true ) {
            if( theEntry.Size != 0 ) {
              bytes = zipInStream.Read(data, 0, data.Length);
            }
            if( bytes <= 0 ) {
              break;
            }

            mems.Write(data, 0, bytes);
          }

          ret = mems.ToArray();

          mems.Close();
          mems.Dispose();

          break;
        }
      }

      zipInStream.Close();
      zipInStream.Dispose();

      return ret;
    }

    /// <summary>
    /// Extrae el fichero, del Zip, al path relativo pasado
    /// </summary>
    /// <param name="indice">Indice del fichero a extraer sobre la colección de ficheros comprimidos en el Zip</param>
    /// <param name="rutaDestino">Ruta de extracción del fichero</param>
    /// <param name="error">Parámetro en el que se retorna la descripción del error, caso de producirse alguna excepción</param>
    /// <returns>true si OK. false si se produce un error</returns>
    [DispId(7)]
    public bool ExtraerConPathRelativo(int indice, string rutaDestino, ref string error) {
      error = string.Empty;
      if( !init ) {
        error = ErrorNoInit();
        return false;
      }
      if( indice >= dirZip.Count ) {
        error = ErrorFueraRango();
        return false;
      }

      try {
        ZipInputStream zipInStream = new ZipInputStream(File.OpenRead(zip));

        //-- Para crear subdirectorios si el Zip viene con path
        if( !rutaDestino.EndsWith(@"\") ) {
          rutaDestino += @"\";
        }

        ZipEntry theEntry;
        while( (theEntry = zipInStream.GetNextEntry()) != null ) {
          if( theEntry.Name == dirZip[indice].Name ) {
            string directoryName = rutaDestino + Path.GetDirectoryName(theEntry.Name);

            string fileName = Path.GetFileName(theEntry.Name);

            if( !DentroDeRuta(rutaDestino, directoryName) || !DentroDeRuta(rutaDestino, directoryName + @"\" + fileName) ) {
              throw new IOException("La entrada del Zip queda fuera de la ruta de destino: " + theEntry.Name);
            }

            Directory.CreateDirectory(directoryName);

            FileInfo fi = new FileInfo(directoryName + @"\" + fileName);

            FileStream streamWriter = fi.Create();

            int size = 0;
            byte[] data = new byte[2048];

            while( true ) {
              if( theEntry.Size != 0 ) {
                size = zipInStream.Read(data, 0, data.Length);
              }
              if( size <= 0 ) {
                break;
              }

              streamWriter.Write(data, 0, size);
            }
            streamWriter.Close();
            streamWriter.Dispose();

            fi.LastWriteTime = theEntry.DateTime;
            break;
          }
        }

        zipInStream.Close();
        zipInStream.Dispose();
      } catch( Exception ex ) {
        error = ex.ToString();
        return false;
      }

      return true;
    }

    /// <summary>
    /// Extrae el fichero, del Zip, al path pasado
    /// </summary>
    /// <param name="indice">Indice del fichero a extraer sobre la colección de ficheros comprimidos en el Zip</param>
    /// <param name="ficheroSalida">Path completo de extracción del fichero</param>
    /// <param name="error">Parámetro en el que se retorna la descripción del error, caso de producirse alguna excepción</param>
    /// <returns>true si OK. false si se produce un error</returns>
    [DispId(5)]
    public bool ExtraerRenombrando(int indice, string ficheroSalida, ref string error) {
      error = string.Empty;
      if( !init ) {
        error = ErrorNoInit();
        return false;
      }
      if( indice >= dirZip.Count ) {
        error = ErrorFueraRango();
        return false;
      }

      try {
        ZipInputStream zipInStream = new ZipInputStream(File.OpenRead(zip));

        ZipEntry theEntry;
        while( (theEntry = zipInStream.GetNextEntry()) != null ) {
          if( theEntry.Name == dirZip[indice].Name ) {
            FileInfo fi = new FileInfo(ficheroSalida);

            FileStream streamWriter = fi.Create();

            int size = 0;
            byte[] data = new byte[2048];

            while( true ) {
              if( theEntry.Size != 0 ) {
                size = zipInStream.Read(data, 0, data.Length);
              }
              if( size <= 0 ) {
                break;
              }

              streamWriter.Write(data, 0, size);
            }
            streamWriter.Close();
            streamWriter.Dispose();

            fi.LastWriteTime = theEntry.DateTime;
            break;
          }
        }

        zipInStream.Close();
        zipInStream.Dispose();
      } catch( Exception ex ) {
        error = ex.ToString();
        return false;
      }

      return true;
    }

    /// <summary>
    /// Devuelve la información de un fichero contenido en el Zip
    /// </summary>
    /// <param name="indice">Indice del fichero a consultar sobre la colección de ficheros comprimidos en el Zip</param>
    /// <param name="nombreInterno">Parámetro que devuelve el nombre del fichero comprimido en el Zip</param>
    /// <param name="directorioInterno">Parámetro que devuelve el path del fichero comprimido en el Zip, caso de que el fichero no esté en el raiz del Zip</param>
    /// <param name="tamano">Parámetro que devuelve el tamaño del fichero</param>
    /// <param name="fecha">Fecha del fichero</param>
    /// <param name="error">Parámetro en el que se retorna la descripción del error, caso de producirse alguna excepción</param>
    /// <returns>true si OK. false si se produce un error</returns>
    [DispId(6)]
    public bool InfoFicheroExt(int indice, ref string nombreInterno, ref string directorioInterno, ref int tamano, ref DateTime fecha, ref string error) {
      error = string.Empty;
      if( !init ) {
        error = ErrorNoInit();
        return false;
      }
      if( indice >= dirZip.Count ) {
        error = ErrorFueraRango();
        return false;
      }

      try {
        directorioInterno = Path.GetDirectoryName(dirZip[indice].Name);
        nombreInterno = Path.GetFileName(dirZip[indice].Name);
        tamano = (int)dirZip[indice].Size;
        fecha = dirZip[indice].DateTime;
      } catch( Exception ex ) {
        error = ex.ToString();
        return false;
      }

      return true;
    }

    #region Métodos privados

    /// <summary>
    /// Genera el mensaje de error sin inicializar
    /// </summary>
    private static string ErrorNoInit() {
      return "No inicializado, debe llamarse primero a Lecturadirectorio";
    }

    /// <summary>
    /// Genera el mensaje de error fuera de rango
    /// </summary>
    /// <returns></returns>
    private static string ErrorFueraRango() {
      return "Indice mayor que el número de ficheros incluidos en el Zip";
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

    #endregion

  }
}
