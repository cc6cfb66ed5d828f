/*
 * Keeps the application's settings in one static typed dataset, saved as ds.xml in an IURE folder
 * under the shared application-data directory, or the per-user local one on Unix. Cargar must run
 * first because it creates the dataset that Dato and Guardar use. It reads the file or, if the
 * file is missing, adds one row of default values. Guardar creates the folder when needed and
 * writes the dataset back.
 */
using System;
using System.IO;

namespace Bradeto.IURE.Utiles
{
    public class DatosAplicacion
    {
        public static string CarpetaIURE = "IURE";

        /// <summary>
        /// Null until Cargar runs; Dato and Guardar fail before then.
        /// </summary>
        private static dsDatosAplicacion dataset;

        private static string GetRutaCarpetaPublica()
        {
            // En Linux la carpeta común de datos (/usr/share) no admite escritura: se usa la del usuario.
            if (Environment.OSVersion.Platform == PlatformID.Unix)
                return Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData);
            return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData);
        }

        private static string GetRutaCarpetaIURE()
        {
            return Path.Combine(GetRutaCarpetaPublica(), CarpetaIURE);
        }

        public static string GetRutaFicheroDatosAplicacion()
        {
            return Path.Combine(GetRutaCarpetaIURE(), "ds.xml");
        }

        public static string GetRutaDirectorioTrabajoDefecto()
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments), CarpetaIURE);
        }

        public static void Cargar()
        {
            dataset = new dsDatosAplicacion();
            try
            {
                string ruta = GetRutaFicheroDatosAplicacion();
                if(File.Exists(ruta))
                    dataset.ReadXml(ruta);
                else
                    dataset.Datos.AddDatosRow(1, new DateTime(2000, 1, 1), true, "", "", "", new DateTime(2000, 1, 1), "");
            }
            catch
            {
                // Any read error falls back to the same default row used when the file is missing.
                dataset.Datos.AddDatosRow(1, new DateTime(2000, 1, 1), true, "", "", "", new DateTime(2000, 1, 1), "");
            }
        }

        public static dsDatosAplicacion.DatosRow Dato
        {
            // Returns the first row only; throws if the loaded file has no Datos rows.
            get { return dataset.Datos[0]; }
        }

        public static void Guardar()
        {
            string dirIURE = GetRutaCarpetaIURE();
            try
            {
                if (!Directory.Exists(dirIURE))
                    Directory.CreateDirectory(dirIURE);

                string ruta = GetRutaFicheroDatosAplicacion();
                dataset.WriteXml(ruta);
            }
            catch
            {
                // The message names the folder only, not the file or the underlying error.
                throw new Exception("Error al guardar los datos de aplicación en: " + dirIURE);
            }
        }
    }
}
