using ICSharpCode.SharpZipLib.BZip2;
using System;
using System.IO;

namespace Galvelor.GARRATRA.Zip {
	public static class BZip2 {
		private const int buffSize = 4096;

		#region DESCOMPRESIÓN
		#region De Stream a Stream
		/// <summary>
		/// Descomprimir de un stream a otro stream
		/// </summary>
		/// <param name="inStream"></param>
		/// <param name="outStream"></param>
		/// <returns></returns>
		public static void Decompress(System.IO.Stream inStream, System.IO.Stream outStream) {
			if( inStream == null ) {
				throw new ArgumentNullException("inStream");
			}
			if( outStream == null ) {
				throw new ArgumentNullException("outStream");
			}

			//-- Pasa a Stream la cadena pasada
			using( ICSharpCode.SharpZipLib.BZip2.BZip2InputStream zipInStream = new ICSharpCode.SharpZipLib.BZip2.BZip2InputStream(inStream) ) {
				zipInStream.IsStreamOwner = false;

				//-- Descomprimir
				byte[] buffer = new byte[buffSize];
				int n = zipInStream.Read(buffer, 0, buffSize);

				while( n > 0 ) {
					outStream.Write(buffer, 0, n);
					n = zipInStream.Read(buffer, 0, buffSize);
				}
				outStream.Flush();
			}
		}
		#endregion

		#region De string a stream
		/// <summary>
		/// Descomprime el string recibido y guarda el resultado en el stream pasado
		/// </summary>
		/// <param name="inStr"></param>
		/// <returns></returns>
		public static void Decompress(string inStr, System.IO.Stream outStream) {
			using( MemoryStream input = new MemoryStream(Convert.FromBase64String(inStr)) ) {
				//-- Desomprime del stream al stream
				Decompress(input, outStream);
			}
		}
		#endregion

		#region De string a string
		/// <summary>
		/// Descomprime el string recibido y devuelve el resultado
		/// </summary>
		/// <param name="inStr"></param>
		/// <returns></returns>
		public static string Decompress(string inStr) {
			using( MemoryStream output = new MemoryStream() ) {
				//-- Desomprime del stream al stream
				Decompress(inStr, output);

				//-- Pasa a string la respuesta
				output.Seek(0, SeekOrigin.Begin);
				using( StreamReader sr = new StreamReader(output) ) {
					return sr.ReadToEnd();
				}
			}
		}
		#endregion
		#endregion

		#region COMPRESIÓN
		#region De Stream a Stream
		/// <summary>
		/// Comprimir de un Stream a otro Stream
		/// </summary>
		/// <param name="inStream"></param>
		/// <param name="outStream"></param>
		/// <returns></returns>
		public static void Compress(Stream inStream, Stream outStream, int level) {
			if( inStream == null ) {
				throw new ArgumentNullException("inStream");
			}
			if( outStream == null ) {
				throw new ArgumentNullException("outStream");
			}

			//-- Comprimir
			using( ICSharpCode.SharpZipLib.BZip2.BZip2OutputStream zipOutStream = new ICSharpCode.SharpZipLib.BZip2.BZip2OutputStream(outStream, level) ) {
				zipOutStream.IsStreamOwner = false;

				byte[] buffer = new byte[buffSize];
				int n = inStream.Read(buffer, 0, buffSize);

				while( n > 0 ) {
					zipOutStream.Write(buffer, 0, n);
					n = inStream.Read(buffer, 0, buffSize);
				}
				zipOutStream.Flush();
			}
		}
		#endregion

		#region De Stream a String
		/// <summary>
		/// Pasa a string el stream pasado, lo convierte a buffer y lo comprime
		/// </summary>
		/// <param name="inStream"></param>
		/// <param name="level"></param>
		/// <returns></returns>
		public static string Compress(Stream inStream, int level) {
			using( MemoryStream output = new MemoryStream((int)inStream.Length) ) {
				Compress(inStream, output, level);
				return Convert.ToBase64String(output.GetBuffer(), 0, (int)output.Length);
			}
		}
		#endregion

		#region De String a String

		/// <summary>
		/// Comprime la cadena recibida y devuelve el resultado
		/// </summary>
		/// <param name="inStr"></param>
		/// <param name="level"></param>
		/// <returns></returns>
		public static string Compress(string inStr, int level) {
			using( System.IO.Stream ms = new System.IO.MemoryStream(inStr.Length * 2) ) {
				using( System.IO.StreamWriter sw = new StreamWriter(ms) ) {
					sw.Write(inStr);
					sw.Flush();
					ms.Seek(0, System.IO.SeekOrigin.Begin);
					//-- Comprime
					return Compress(ms, level);
				}
			}
		}
		#endregion
		#endregion
	}
}
