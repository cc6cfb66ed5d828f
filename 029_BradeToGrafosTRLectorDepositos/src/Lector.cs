/*
 * Reads a deposit ZIP into its XML and can return an anonymised copy of it. The path overload
 * opens the file and hands the stream to the stream overload. That overload asks Lanzador for the
 * XML, the NIF, the Ejercicio value and whether the deposit is D2. For anonymisation, the keys are
 * read with the D2 or the IURE persistence class, passed through a new Anonimizador and written
 * back to XML, so label numbering restarts for each document.
 */
using static BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia;
using BradeTo.RD2.Recepcion;
using Bradeto.IURE.Comunes.DataSets;
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;

namespace BradeTo.GrafosTR.LectorDepositos
{
	public class Lector
	{
		public static XmlDocument DameContenidoTRDeZip(string RutaFicheroZIP, bool anonimizar, out string Nif, out int Ejercicio, out string mensajeError)
		{
            // These are assigned before the try so every out parameter is set even when the catch
            // returns null.
            mensajeError = "";
            Nif = "";
            Ejercicio = 0;
            try
			{
				using (FileStream ficheroZIP = new FileStream(RutaFicheroZIP, FileMode.Open, FileAccess.Read))
				{
					return DameContenidoTRDeZip(ficheroZIP, anonimizar, out Nif, out Ejercicio, out mensajeError);
				}
			}
			catch (System.Exception exc)
			{
				// Any failure while opening or reading ends here as text with a null result,
				// including exceptions the stream overload lets through.
				mensajeError = string.Format("Error accediendo al fichero {0}. ", exc.ToString());
				return null;
			}
		}

		public static XmlDocument DameContenidoTRDeZip(System.IO.Stream strmZIPOrigen, bool anonimizar, out string Nif, out int Ejercicio, out string mensajeError)
		{
            mensajeError = "";
            Nif = "";
            Ejercicio = 0;
            XmlDocument xmlDoc = new XmlDocument();
			bool esD2 = false;
			Lanzador objLanzador = new Lanzador();
			xmlDoc = objLanzador.DameContenidoTRDeZip(strmZIPOrigen, ref Nif, ref Ejercicio, ref mensajeError, ref esD2);
			// Lanzador signals failure only through mensajeError; a non-empty message returns null
			// before any anonymising.
			if (mensajeError != "")
			{ return null; }
			if (!anonimizar)
			{ return xmlDoc; }

			// The esD2 flag from Lanzador picks the persistence class, because the two kinds of
			// deposit are read and regenerated by different classes.
			if (esD2)
			{
				InfoClavesD2 InfoClaves;
				InfoClaves = BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(xmlDoc, true, false, false, false, false, false);
				return AnonimizaContenidoTRDeXmlD2(InfoClaves, out mensajeError);
			}
			else
			{
				Persistencia.InfoFormulario InfoClaves;
				// Unlike the D2 branch, this path has no try/catch, so its exceptions reach the
				// caller or the path overload's catch.
				InfoClaves = Persistencia.ConsultarXML(xmlDoc, true);

				var listaClavesAnonimizada = new Dictionary<string, string>();

				Anonimizador objAnonimizador = new Anonimizador();

				listaClavesAnonimizada = objAnonimizador.Anonimizar(InfoClaves.Claves);

				InfoClaves.Claves = listaClavesAnonimizada;

				return Persistencia.GenerarXML(InfoClaves, true, true);
			}
		}

		public static XmlDocument AnonimizaContenidoTRDeXmlD2(InfoClavesD2 InfoClaves, out string mensajeError)
		{
			mensajeError = "";
			try
			{
				var listaClavesAnonimizada = new Dictionary<string, string>();

				Anonimizador objAnonimizador = new Anonimizador();

				listaClavesAnonimizada = objAnonimizador.Anonimizar(InfoClaves.Claves);

				InfoClaves.Claves = listaClavesAnonimizada;

				return BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.GenerarXML(InfoClaves, true, true);
			}
			catch (Exception exc)
			{
				mensajeError = string.Format("Error analizando el XML: {0}", exc.ToString());
				return null;
			}
		}

		/// <summary>
		/// Takes InfoClavesD2 and regenerates the XML with ClavesD2Persistencia, running the same
		/// steps as AnonimizaContenidoTRDeXmlD2.
		/// </summary>
		public static XmlDocument AnonimizaContenidoTRDeXmlIURE(InfoClavesD2 InfoClaves, out string mensajeError)
		{
			mensajeError = "";
			try
			{
				var listaClavesAnonimizada = new Dictionary<string, string>();

				Anonimizador objAnonimizador = new Anonimizador();

				listaClavesAnonimizada = objAnonimizador.Anonimizar(InfoClaves.Claves);

				InfoClaves.Claves = listaClavesAnonimizada;

				return BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.GenerarXML(InfoClaves, true, true);
			}
			catch (Exception exc)
			{
				mensajeError = string.Format("Error analizando el XML: {0}", exc.ToString());
				return null;
			}
		}
	}
}
