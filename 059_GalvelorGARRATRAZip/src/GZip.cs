using System;
using System.IO;
using ICSharpCode.SharpZipLib.GZip;

namespace Galvelor.GARRATRA.Zip {
	public static class GZip {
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
			using( GZipInputStream zipInStream = new GZipInputStream(inStream) ) {
				zipInStream.IsStreamOwner = false;

				//-- Descomprimir
				int n = zipInStream.ReadByte();

				while( n != -1 ) {
					outStream.WriteByte((byte)n);
					n = zipInStream.ReadByte();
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
		/// <param name="blockSize"></param>
		/// <param name="level">Nivel de compresión. De 0 a 9</param>
		/// <returns></returns>
		public static void Compress(Stream inStream, Stream outStream, int blockSize, int level) {
			if( inStream == null ) {
				throw new ArgumentNullException("inStream");
			}
			if( outStream == null ) {
				throw new ArgumentNullException("outStream");
			}

			//-- Comprimir
			using( GZipOutputStream zipOutStream = new GZipOutputStream(outStream, blockSize) ) {
				zipOutStream.IsStreamOwner = false;

				zipOutStream.SetLevel(level);

				int n = inStream.ReadByte();
				while( n != -1 ) {
					zipOutStream.WriteByte((byte)n);
					n = inStream.ReadByte();
				}
				zipOutStream.Flush();
			}
		}

		/// <summary>
		/// Comprimir de un Stream a otro Stream
		/// </summary>
		/// <param name="inStream"></param>
		/// <param name="outStream"></param>
		/// <param name="blockSize"></param>
		/// <returns></returns>
		public static void Compress(Stream inStream, Stream outStream, int blockSize) {
			Compress(inStream, outStream, blockSize, 6);
		}
		#endregion

		#region De Stream a String
		/// <summary>
		/// Pasa a string el stream pasado, lo convierte a buffer y lo comprime
		/// </summary>
		/// <param name="inStream"></param>
		/// <param name="blockSize"></param>
		/// <param name="level">Nivel de compresión. De 0 a 9</param>
		/// <returns></returns>
		public static string Compress(Stream inStream, int blockSize, int level) {
			using( MemoryStream output = new MemoryStream((int)inStream.Length) ) {
				Compress(inStream, output, blockSize, level);
				return Convert.ToBase64String(output.GetBuffer(), 0, (int)output.Length);
			}
		}

		/// <summary>
		/// Pasa a string el stream pasado, lo convierte a buffer y lo comprime
		/// </summary>
		/// <param name="inStream"></param>
		/// <param name="blockSize"></param>
		/// <returns></returns>
		public static string Compress(Stream inStream, int blockSize) {
			return Compress(inStream, blockSize, 6);
		}
		#endregion

		#region De String a String

		/// <summary>
		/// Comprime la cadena recibida y devuelve el resultado
		/// </summary>
		/// <param name="inStr"></param>
		/// <param name="blockSize"></param>
		/// <param name="level">Nivel de compresión. De 0 a 9</param>
		/// <returns></returns>
		public static string Compress(string inStr, int blockSize, int level) {
			using( System.IO.Stream ms = new System.IO.MemoryStream(inStr.Length * 2) ) {
				using( System.IO.StreamWriter sw = new StreamWriter(ms) ) {
					sw.Write(inStr);
					sw.Flush();
					ms.Seek(0, System.IO.SeekOrigin.Begin);
					//-- Comprime
					return Compress(ms, blockSize, level);
				}
			}
		}

		/// <summary>
		/// Comprime la cadena recibida y devuelve el resultado
		/// </summary>
		/// <param name="inStr"></param>
		/// <param name="blockSize"></param>
		/// <returns></returns>
		public static string Compress(string inStr, int blockSize) {
			return Compress(inStr, blockSize, 6);
		}
		#endregion
		#endregion
	}
}
