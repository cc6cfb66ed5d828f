/*
 * Finds the highest ejercicio that has key files for a given form type by scanning the subfolders
 * of a metadata root.
 */
using System;
using System.IO;
using Bradeto.IURE.Dominios;


namespace Bradeto.IURE.Utiles
{
    public class Metadatos
    {
        private const string K_INICIOCLAVES = "CLAVES_";

        /// <summary>
        /// Metodo que dado los metadatos obtiene el ultimo ejercicio
        /// </summary>
        /// <param name="rutaMetadatos"></param>
        /// <returns></returns>
        public static int DameUltimoEjercicioMetadatos(string rutaMetadatos, TipoFormulario.enumTipoFormulario tipo)
        {

            int ultimoEjercicio = -1;
            foreach (string dir in Directory.GetDirectories(rutaMetadatos))
            {
                string DirName = Path.GetFileName(dir);
                foreach (string f in Directory.GetFiles(dir, "*.alviLia"))
                {
                    // A folder counts when it holds a '.alviLia' file whose name starts, ignoring
                    // case, with 'CLAVES_' followed by the form type's name.
                    if (Path.GetFileName(f).ToUpper().StartsWith(K_INICIOCLAVES + TipoFormulario.Nombres[(int)tipo].ToUpper()))
                    {
                        // The ejercicio is taken from the last four characters of the folder name,
                        // so 'Metadatos1234' gives 1234. Shorter or non-numeric folder names
                        // throw. The break stops scanning a folder once it has raised the maximum,
                        // and with no match the result stays -1.
                        int numEjercicio = Convert.ToInt32(DirName.Substring(DirName.Length - 4));

                        if (numEjercicio > ultimoEjercicio)
                        {
                            ultimoEjercicio = numEjercicio;
                            break;
                        }
                    }
                }
            }
            return ultimoEjercicio;
        }
    }
}
