using System;
using System.Reflection;

namespace Galvelor.AlviLia.Expresions
{
    /// <summary>
    /// Clase para obtener localización de la dll
    /// </summary>
    public static class Localizador
    {
        /// <summary>
        /// Path completo de la DLL
        /// </summary>
        /// <returns>Path de la dll: C:\xxxxxx\Galvelor.AlviLia.Expresions.dll</returns>
        public static string DamePath()
        {
            return Assembly.GetAssembly(Type.GetType("Galvelor.AlviLia.Expresions.Localizador")).Location;
        }

        /// <summary>
        /// Nombre de la DLL
        /// </summary>
        /// <returns>Nombre de la dll: Galvelor.AlviLia.Expresions.dll</returns>
        public static string DameNombre()
        {
            return "Galvelor.AlviLia.Expresions.dll";
        }
    }
}
