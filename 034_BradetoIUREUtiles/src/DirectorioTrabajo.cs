/*
 * Builds a form's folder path by joining the given working directory and name with Path.Combine.
 */
using System.IO;
using System.Drawing.Imaging;

namespace Bradeto.IURE.Utiles
{
    public class DirectorioTrabajo
    {
        public static string DameDirectorioFormulario(string directorioTrabajo, string Nombre)
        {
            return Path.Combine(directorioTrabajo, Nombre);
        }
    }
}
