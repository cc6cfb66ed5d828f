/*
 * Holds one application's version entry: its name, version text, a mandatory flag and comments,
 * all set by the constructor.
 */
using System;

namespace Bradeto.IURE.Utiles
{
    public class VersionApp
    {
        public string Aplicacion;
        public string Version;
        public bool Obligatoria;
        public string Comentarios;

        public VersionApp(string ap, string ver, bool obl, string com)
        {
            Aplicacion = ap;
            Version = ver;
            Obligatoria = obl;
            Comentarios = com;
        }
    }

}
