using static BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia;
using BradeTo.GrafosTR.Estructuras;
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
		/// <returns></returns>
		public static InfoTR DameInfoTRDeZip(System.IO.Stream ficherozIP, out string mensajeError, bool generarpaginasTR, int resolucionPaginasTR)
		{
            mensajeError = "";
            try
			{
                string Nif = "";
                int Ejercicio = 0;
                bool esD2 = false;
                XmlDocument xmlDoc = new XmlDocument();
				xmlDoc = (new Lanzador()).DameContenidoTRDeZip(ficherozIP, ref Nif, ref Ejercicio, ref mensajeError, ref esD2);
				if (mensajeError != "")
				{ return null; }

				var imagenesTR = new List<byte[]>();
                if (generarpaginasTR)
                {
                    imagenesTR = DameImagenesPaginasTR(ficherozIP, resolucionPaginasTR);
                }

                if (esD2)
				{
					return DameInfoTRDeXMLD2(xmlDoc, out mensajeError, imagenesTR);
				}
				else
				{
					return DameInfoTRDeXMLIure(xmlDoc, out mensajeError, imagenesTR);
				}
			}
			catch (Exception exc)
			{
				mensajeError = exc.Message; return null;
			}
		}

		public static InfoTR DameInfoTRDeXMLD2(XmlDocument xmlDoc, out string mensajeError, List<byte[]> imagenesTR)
		{
			mensajeError = "";
			try
			{
				InfoClavesD2 InfoClaves = BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(xmlDoc, true, false, false, false, false, false);
				InfoTR infoTR = BradeTo.GrafosTR.Deposito2InfoTR.LectorTR.DameInfoTR(InfoClaves.RazonSocial, InfoClaves.CIF, InfoClaves.EjercicioDepos, InfoClaves.Claves, xmlDoc, out mensajeError, imagenesTR);

				return infoTR;
			}
			catch (Exception exc)
			{
				mensajeError = exc.Message;
				return null;
			}
		}

		public static InfoTR DameInfoTRDeXMLIure(XmlDocument xmlDoc, out string mensajeError, List<byte[]> imagenesTR)
		{
			mensajeError = "";
			try
			{
				Persistencia.InfoFormulario InfoClaves = Persistencia.ConsultarXML(xmlDoc, true);
				InfoTR infoTR = BradeTo.GrafosTR.Deposito2InfoTR.LectorTR.DameInfoTR(InfoClaves.RazonSocial, InfoClaves.CIF, InfoClaves.Ejercicio, InfoClaves.Claves, xmlDoc, out mensajeError, imagenesTR);

				return infoTR;
			}
			catch (Exception exc)
			{
				mensajeError = exc.Message;
				return null;
			}
		}


		public static List<byte[]> DameImagenesPaginasTRDeXMLD2(XmlDocument xmlDoc, int resolucionPaginasTR)
		{
			var mensajeError = "";
            
            try
			{
                Agente objAgente = new Agente();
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
