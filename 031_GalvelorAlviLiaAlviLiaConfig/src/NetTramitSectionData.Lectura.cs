using System.Collections.Generic;
using System.Xml;

namespace Galvelor.AlviLia.AlviLiaConfig
{
	/// <summary>
	/// Lectura de la secció de configuració d'una sintaxi:
	/// &lt;NetTramitBool&gt;
	///   &lt;Funciones&gt;&lt;Clase RutaDll="x.dll" NombreClase="A,B" NombreClasesExcluir="C" /&gt;&lt;/Funciones&gt;
	///   &lt;Operadores&gt;&lt;Clase RutaDll="x.dll" /&gt;&lt;/Operadores&gt;
	///   &lt;Prefijos&gt;&lt;Prefijo Valor="M" /&gt;&lt;/Prefijos&gt;
	/// &lt;/NetTramitBool&gt;
	/// Sense NombreClase ni NombreClasesExcluir es carreguen totes les classes de la DLL.
	/// </summary>
	internal partial class NetTramitSectionData
	{
		private List<OperadorFuncion> mClassesFuncions;
		private List<OperadorFuncion> mClassesOperadors;
		private List<string> mPrefijosFunciones;

		public NetTramitSectionData(XmlNode section)
		{
			mClassesFuncions = LlegeixClasses(section.SelectNodes("Funciones/Clase"));
			mClassesOperadors = LlegeixClasses(section.SelectNodes("Operadores/Clase"));
			mPrefijosFunciones = new List<string>();
			foreach (XmlNode node in section.SelectNodes("Prefijos/Prefijo"))
			{
				string valor = null;
				ConfigHelper.GetStringValue(node, "Valor", ref valor);
				if (valor.Length > 0)
					mPrefijosFunciones.Add(valor);
			}
		}

		private static List<OperadorFuncion> LlegeixClasses(XmlNodeList nodes)
		{
			List<OperadorFuncion> classes = new List<OperadorFuncion>();
			foreach (XmlNode node in nodes)
			{
				string valor = null;
				OperadorFuncion clase = new OperadorFuncion();
				ConfigHelper.GetStringValue(node, "RutaDll", ref valor);
				clase.RutaDll = valor;
				ConfigHelper.GetStringValue(node, "NombreClase", ref valor);
				clase.NombreClase = valor;
				ConfigHelper.GetStringValue(node, "NombreClasesExcluir", ref valor);
				clase.NombreClasesExcluir = valor;
				classes.Add(clase);
			}
			return classes;
		}
	}
}
