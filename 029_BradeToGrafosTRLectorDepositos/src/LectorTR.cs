/*
 * Builds an InfoParticipacionesTR from a deposit ZIP or from its XML, and rasterises the PG61
 * pages. DameInfoTRDeZip gets the XML and the D2 flag from Lanzador and can rasterise pages from
 * the same stream. It then routes to the D2 or IURE reader. Both readers take the keys and the
 * year through their persistence class and hand them to DameInfoTR, which runs LlenarInfo. Reader
 * errors come back as mensajeError with a null result, while the two image helpers throw instead.
 */
using static BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia;
using BradeTo.GrafosTR.Desposito2InfoTR;
using BradeTo.RD2.Recepcion;
using BradeTo.RD2.Proceso;
using Bradeto.IURE.Comunes.DataSets;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace BradeTo.GrafosTR.LectorDepositos

{
	public class LectorTR
	{
		/// <summary>
		/// Dame el InfoTR a partir del ZIP de depósito
		/// </summary>
		/// <param name="ficherozIP"></param>
		/// <param name="mensajeError"></param>
		/// <param name="imagenesTR">Páginas TR (PG61) rasterizadas, para el PDF del grafo (InfoTR2Pdf.GeneraPDF)</param>
		/// <returns></returns>
		public static InfoParticipacionesTR DameInfoTRDeZip(System.IO.Stream ficherozIP, out string mensajeError, bool generarpaginasTR, int resolucionPaginasTR, out List<byte[]> imagenesTR)
		{
            mensajeError = "";
            // Starts as an empty list, so callers get a non-null list when pages are not requested
            // or rasterising fails.
            imagenesTR = new List<byte[]>();
            try
			{
                string Nif = "";
                int Ejercicio = 0;
                bool esD2 = false;
                XmlDocument xmlDoc = new XmlDocument();
				xmlDoc = (new Lanzador()).DameContenidoTRDeZip(ficherozIP, ref Nif, ref Ejercicio, ref mensajeError, ref esD2);
				// A non-empty message from Lanzador stops processing before any page is
				// rasterised.
				if (mensajeError != "")
				{ return null; }

                if (generarpaginasTR)
                {
                    // An exception thrown here is caught below, which leaves imagenesTR empty and
                    // returns null with the exception message.
                    imagenesTR = DameImagenesPaginasTR(ficherozIP, resolucionPaginasTR);
                }

                if (esD2)
				{
					return DameInfoTRDeXMLD2(xmlDoc, out mensajeError);
				}
				else
				{
					return DameInfoTRDeXMLIure(xmlDoc, out mensajeError);
				}
			}
			catch (Exception exc)
			{
				mensajeError = exc.Message; return null;
			}
		}

		public static InfoParticipacionesTR DameInfoTRDeXMLD2(XmlDocument xmlDoc, out string mensajeError)
		{
			mensajeError = "";
			try
			{
				InfoClavesD2 InfoClaves = BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(xmlDoc, true, false, false, false, false, false);
				// The D2 reader takes the year from EjercicioDepos, while the IURE reader uses
				// Ejercicio.
				return DameInfoTR(InfoClaves.Claves, InfoClaves.EjercicioDepos, out mensajeError);
			}
			catch (Exception exc)
			{
				mensajeError = exc.Message;
				return null;
			}
		}

		public static InfoParticipacionesTR DameInfoTRDeXMLIure(XmlDocument xmlDoc, out string mensajeError)
		{
			mensajeError = "";
			try
			{
				Persistencia.InfoFormulario InfoClaves = Persistencia.ConsultarXML(xmlDoc, true);
				return DameInfoTR(InfoClaves.Claves, InfoClaves.Ejercicio, out mensajeError);
			}
			catch (Exception exc)
			{
				mensajeError = exc.Message;
				return null;
			}
		}


		/// <summary>
		/// Grafo TR de las claves del depósito; si la carga se detiene en una fila, null y su motivo en mensajeError.
		/// </summary>
		static InfoParticipacionesTR DameInfoTR(Dictionary<string, string> claves, int ejercicio, out string mensajeError)
		{
			var infoTR = new InfoParticipacionesTR();
			// When LlenarInfo returns false, the message is the descriptions of all Incidencias
			// joined with single spaces, and a non-empty message makes the result null.
			mensajeError = infoTR.LlenarInfo(claves, ejercicio) ? "" : string.Join(" ", infoTR.Incidencias.Select(i => i.Descripcion));
			return mensajeError == "" ? infoTR : null;
		}

		public static List<byte[]> DameImagenesPaginasTRDeXMLD2(XmlDocument xmlDoc, int resolucionPaginasTR)
		{
			var mensajeError = "";
            
            try
			{
                Agente objAgente = new Agente();
                // Errors from Agente come back in mensajeError and are turned into an exception.
                // The catch rethrows every failure as a plain Exception that carries only the
                // message.
                var hojasTR = objAgente.RasterizaPaginasTR(xmlDoc, resolucionPaginasTR, ref mensajeError);
                if (mensajeError == "")
				{ return hojasTR.Values.ToList(); }
				else
				{
					throw new Exception(mensajeError);
				}
			}
			catch (Exception exc)
			{
				mensajeError = exc.Message;
				throw new Exception(mensajeError);
			}
		}
		private static List<byte[]> DameImagenesPaginasTR(System.IO.Stream FicheroZip, int resolucionPaginasTR)
		{
			var mensajeError = "";

			try
			{
				Lanzador objLanzador = new Lanzador();
				// Only PG61 pages are requested; the images are the values of the returned
				// dictionary, in its enumeration order.
				var clavesPaginasTR = new List<string> { "PG61" };
				var hojasTR = objLanzador.RasterizarPaginasDeposito(FicheroZip, clavesPaginasTR, ref mensajeError);
				if (mensajeError == "")
				{ return hojasTR.Values.ToList(); }
				else
				{
					throw new Exception(mensajeError);
				}
			}
			catch (Exception exc)
			{
				mensajeError = exc.Message;
				throw new Exception(mensajeError);
			}
		}
	}
}
