/*
 * Reads a named configuration section, first from the application configuration and otherwise from
 * ConfigApp.xml next to the executing assembly. The constructor must succeed before any other
 * call, because it throws if neither source has the section. DaMapaFunciones and DaMapaOperadores
 * load the assemblies listed in the section. They create one instance of every concrete class that
 * implements IMathFunction or IMathOperator, and wrap them in a new map. Each call creates new
 * instances.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.IO;
using System.Configuration;
using System.Xml;
using Galvelor.AlviLia.Expresions;
using Galvelor.CargaDinamica;

namespace Galvelor.AlviLia.AlviLiaConfig
{
	/// <summary>
	/// Classe que és capaç de carregar un mapa d'operadors
	/// amb la configuració que es defineixi en el fitxer de 
	/// configuració de l'aplicació.
	/// </summary>
	public class Lector
	{
		private IDadesSeccio mConfigurador;

		public Lector(string nomSeccio)
		{
			try
			{
                // The cast fails with InvalidCastException if the section is handled by another
                // type.
                mConfigurador = (NetTramitSectionData)ConfigurationManager.GetSection(nomSeccio);
                if (mConfigurador == null)
				{
					string rutaFitxer = null;
					NetTramitSectionHandler handler = new NetTramitSectionHandler();
					XmlDocument docXml = new XmlDocument();
					XmlNodeList nodes = null;

					rutaFitxer = System.Reflection.Assembly.GetExecutingAssembly().Location;
					rutaFitxer = Path.GetDirectoryName(rutaFitxer);
					rutaFitxer = Path.Combine(rutaFitxer, "ConfigApp.xml");
					if (File.Exists(rutaFitxer))
					{
						docXml.Load(rutaFitxer);
						// Only the first matching node under the root configuration element is
						// used.
						nodes = docXml.SelectNodes("/configuration/" + nomSeccio);
						if (nodes.Count > 0)
                            mConfigurador = (NetTramitSectionData)handler.Create(null, null, nodes.Item(0));
                    }
					if (mConfigurador == null)
					{
						throw new Exception("La sección " + nomSeccio + " no existe en el fichero .config");
					}
				}
			}
			catch
			{
				// Rethrows the original exception without changing it.
				throw;
			}
		}

		public functionMap DaMapaFunciones()
		{
			int i = 0;
			IMathFunction[] funciones = null;
			string sSubtipoFun = null;

			try
			{
				sSubtipoFun = typeof(IMathFunction).FullName;
                List<OperadorFuncion> fun = mConfigurador.ClasesFunciones;
				int j = 0;
				foreach (OperadorFuncion f in fun)
				{
					Type[] tipos = new Type[1];
					// With NombreClase set, those names go to Cargador.DaTipos with false.
					// Otherwise, with NombreClasesExcluir set, those names go with true. With
					// neither set, the assembly's types are requested without names. Both strings
					// must be non-null, because Length is read on them. RutaDll goes through
					// LocalizaAssemblys, so it can be a registered name or a path.
					if (f.NombreClase.Length > 0)
						tipos = Cargador.DaTipos(LocalizaAssemblys.GetPathAssembly(f.RutaDll), f.NombreClase, false);
					else if (f.NombreClasesExcluir.Length > 0)
						tipos = Cargador.DaTipos(LocalizaAssemblys.GetPathAssembly(f.RutaDll), f.NombreClasesExcluir, true);
					else
						tipos = Cargador.DaTipos(LocalizaAssemblys.GetPathAssembly(f.RutaDll));
					// GetInterface with true matches the interface's full name ignoring case. Each
					// match is created through its parameterless constructor, and a failure there
					// aborts the whole map.
					for (i = 0; i <= tipos.GetUpperBound(0); i++)
					{
						if ((tipos[i].GetInterface(sSubtipoFun, true) != null) &&
							tipos[i].IsClass &&
							!tipos[i].IsAbstract)
						{
							object obj = null;
							obj = Activator.CreateInstance(tipos[i]);
							// The array grows by one for each match, and j counts across all
							// entries. For example, 2 classes from the first DLL and 3 from the
							// second fill indexes 0 to 4. With no matches, functionMap receives
							// null.
							Array.Resize(ref funciones, j + 1);
							funciones[j] = (IMathFunction)obj;
							j++;
						}
					}
				}
				return new functionMap(funciones);
			}
			catch
			{
				throw;
			}
		}
		public operatorMap DaMapaOperadores()
		{
			int i = 0;
			IMathOperator[] operadores = null;
			string sSubtipoOp = null;

			try
			{
				sSubtipoOp = typeof(IMathOperator).FullName;
				List<OperadorFuncion> listOp = mConfigurador.ClasesOperadores;
				int j = 0;
				foreach (OperadorFuncion f in listOp)
				{
					Type[] tipos = new Type[1];
					if (f.NombreClase.Length > 0)
						tipos = Cargador.DaTipos(LocalizaAssemblys.GetPathAssembly(f.RutaDll), f.NombreClase, false);
					else if (f.NombreClasesExcluir.Length > 0)
						tipos = Cargador.DaTipos(LocalizaAssemblys.GetPathAssembly(f.RutaDll), f.NombreClasesExcluir, true);
					else
						tipos = Cargador.DaTipos(LocalizaAssemblys.GetPathAssembly(f.RutaDll));
					// Same selection and growth as in DaMapaFunciones, but for IMathOperator.
					for (i = 0; i <= tipos.GetUpperBound(0); i++)
					{
						if ((tipos[i].GetInterface(sSubtipoOp, true) != null) &&
							tipos[i].IsClass &&
							!tipos[i].IsAbstract)
						{
							object obj = null;
							obj = Activator.CreateInstance(tipos[i]);
							Array.Resize(ref operadores, j + 1);
							operadores[j] = (IMathOperator)obj;
							j++;
						}
					}
				}
				return new operatorMap(operadores);
			}
			catch
			{
				throw;
			}
		}
		public List<string> DaPrefijos()
		{
			// Returns the section's own list object, not a copy.
			return mConfigurador.PrefijosFunciones;
		}
	}
}
