/*
 * Static map from assembly names to file paths. A name that was never registered is returned
 * unchanged, so callers can pass a path directly.
 */
using System.Collections.Generic;


namespace Galvelor.AlviLia.AlviLiaConfig
{
	public sealed class LocalizaAssemblys
	{
		private static Dictionary<string,string> dlls = new Dictionary<string,string>();
		
		private LocalizaAssemblys()
		{
		}
		public static void AddPathAssembly(string assem,string path)
		{
			// Registering a name again replaces its earlier path.
			dlls[assem]= path;
		}
		public static string GetPathAssembly(string assem)
		{
			if (dlls.ContainsKey(assem))
				return dlls[assem];
			return assem;
		}
	}
}
