namespace Bradeto.IURE.Cliente.Properties
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (object.ReferenceEquals(resourceMan, null))
                    resourceMan = new global::System.Resources.ResourceManager("Bradeto.IURE.Cliente.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture { get; set; }

        /// <summary>
        ///   Looks up a localized string similar to No tiene permisos para abrir el formulario..
        /// </summary>
        internal static string msgNoPermisosAbrirFomulario
        {
            get { return ResourceManager.GetString("msgNoPermisosAbrirFomulario", Culture); }
        }

        /// <summary>
        ///   Looks up a localized string similar to Atención.
        /// </summary>
        internal static string Atencion
        {
            get { return ResourceManager.GetString("Atencion", Culture); }
        }
    }
}
