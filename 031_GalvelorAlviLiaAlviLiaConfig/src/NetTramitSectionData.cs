/*
 * Parsed contents of a configuration section, exposed through IDadesSeccio, which is what Lector
 * reads. The section holds the entries for function classes and operator classes, and a list of
 * function prefixes.
 */
using System.Collections.Generic;

namespace Galvelor.AlviLia.AlviLiaConfig
{
	internal partial class NetTramitSectionData : IDadesSeccio
	{
		#region Propietats Públiques
        /// <summary>
        /// The getters return the stored lists themselves, so a caller that changes a list changes
        /// it for every other holder.
        /// </summary>
        public List<OperadorFuncion> ClasesFunciones
        {
            get { return mClassesFuncions; }
        }
        public List<OperadorFuncion> ClasesOperadores
        {
            get { return mClassesOperadors; }
        }
        public List<string> PrefijosFunciones
        {
            get { return mPrefijosFunciones; }
        }
		#endregion
	}

	/// <summary>
	/// One section entry: the assembly in RutaDll, plus either class names to take or class names
	/// to exclude. Lector gives NombreClase priority over NombreClasesExcluir.
	/// </summary>
	internal class OperadorFuncion
	{
		private string mclase;
		private string mClasesEx;
		private string mdll;

		#region Propietats publiques
		public string NombreClase
		{
			set { mclase = value; }
			get { return mclase; }
		}
        public string NombreClasesExcluir
        {
            set { mClasesEx = value; }
            get { return mClasesEx; }
        }
		public string RutaDll
		{
			set { mdll = value; }
			get { return mdll; }
		}
		#endregion
	}

	internal interface IDadesSeccio
	{
		List<OperadorFuncion> ClasesFunciones {get;}
		List<OperadorFuncion> ClasesOperadores {get;}
        List<string> PrefijosFunciones { get; }
	}
}
