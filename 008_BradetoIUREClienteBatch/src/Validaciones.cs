using System;
using System.IO;
using Bradeto.IURE.Dominios;

namespace Bradeto.IURE.ClienteBatch
{
    /// <summary>
    /// Comprobaciones previas de cada operación del proceso por lotes. En el primer fallo se anota
    /// el error en el fichero de errores y se termina con FinProceso(2).
    /// </summary>
    internal static class Validaciones
    {
        /// <summary>
        /// Espacio en disco, directorio de trabajo escribible y formulario aún inexistente.
        /// </summary>
        internal static void ValidacionesPreviasCarga(String dirTrabajo, String nombreFormulario, String rutaFicheroErrores)
        {
            EspacioDisco(dirTrabajo, rutaFicheroErrores);
            PermisosDirectorioDestino(dirTrabajo, rutaFicheroErrores);
            FormularioYaExistente(dirTrabajo, nombreFormulario, rutaFicheroErrores);
        }

        /// <summary>
        /// El formulario debe existir (su FORMULARIO.XML en dirTrabajo\nombre).
        /// </summary>
        internal static void ValidacionesPreviasValidacion(String dirTrabajo, String nombreFormulario, String rutaFicheroErrores)
        {
            FormularioNoExistente(dirTrabajo, nombreFormulario, rutaFicheroErrores);
        }

        /// <summary>
        /// El formulario, la pregeneración en su carpeta de presentación, el directorio de salida
        /// escribible y, si se da, el PDF de certificación.
        /// </summary>
        internal static void ValidacionesPreviasEnvio(String dirTrabajo, String nombreFormulario, String rutaFicheroErrores,
                                                      String dirEnvio, String ficheroPDF_Certificado)
        {
            FormularioNoExistente(dirTrabajo, nombreFormulario, rutaFicheroErrores);

            String dirPresentacion = Path.Combine(Path.Combine(dirTrabajo, nombreFormulario), "Presentacion");
            if (!Directory.Exists(dirPresentacion) || Directory.GetFiles(dirPresentacion, "*.zip.previo").Length == 0)
            {
                FicheroErrores.RegistraError(rutaFicheroErrores, (int)Errores.enumErrores.FicherosPregeneracionNoExisten, Errores.Descripciones[(int)Errores.enumErrores.FicherosPregeneracionNoExisten]);
                Program.FinProceso(2);
            }

            PermisosDirectorioDestino(dirEnvio, rutaFicheroErrores);

            if (ficheroPDF_Certificado != String.Empty && !File.Exists(ficheroPDF_Certificado))
            {
                FicheroErrores.RegistraError(rutaFicheroErrores, (int)Errores.enumErrores.CertificacionFormularioNoExiste, Errores.Descripciones[(int)Errores.enumErrores.CertificacionFormularioNoExiste]);
                Program.FinProceso(2);
            }
        }

        /// <summary>
        /// El formulario debe existir; dirPresentacion se crea si hace falta y se vacía de ficheros.
        /// </summary>
        internal static void ValidacionesPreviasPreGenerarEnvio(String dirTrabajo, String nombreFormulario, String rutaFicheroErrores,
                                                                String dirPresentacion)
        {
            FormularioNoExistente(dirTrabajo, nombreFormulario, rutaFicheroErrores);

            PermisosDirectorioDestino(dirPresentacion, rutaFicheroErrores);
            if (Directory.Exists(dirPresentacion))
            {
                foreach (String fichero in Directory.GetFiles(dirPresentacion))
                {
                    if (fichero.ToUpper().EndsWith("THUMBS.DB"))
                        continue;
                    try
                    {
                        File.Delete(fichero);
                    }
                    catch (Exception)
                    {
                        FicheroErrores.RegistraError(rutaFicheroErrores, (int)Errores.enumErrores.DirectorioDestinoNoSePuedeBorrar, Errores.Descripciones[(int)Errores.enumErrores.DirectorioDestinoNoSePuedeBorrar]);
                        Program.FinProceso(2);
                    }
                }
            }
        }

        /// <summary>
        /// Menos de 50 KB libres en la unidad del directorio de trabajo.
        /// </summary>
        private static void EspacioDisco(String dirTrabajo, String rutaFicheroErrores)
        {
            DriveInfo disco = new DriveInfo(Path.GetPathRoot(Path.GetFullPath(dirTrabajo)));
            if (disco.IsReady && disco.AvailableFreeSpace < 50 * 1024)
            {
                FicheroErrores.RegistraError(rutaFicheroErrores, (int)Errores.enumErrores.EspacioDiscoInsuficiente, Errores.Descripciones[(int)Errores.enumErrores.EspacioDiscoInsuficiente]);
                Program.FinProceso(2);
            }
        }

        /// <summary>
        /// Crea el directorio si no existe y prueba a escribir y borrar un fichero en él.
        /// </summary>
        private static void PermisosDirectorioDestino(String directorio, String rutaFicheroErrores)
        {
            try
            {
                if (!Directory.Exists(directorio))
                    Directory.CreateDirectory(directorio);
            }
            catch (Exception)
            {
                FicheroErrores.RegistraError(rutaFicheroErrores, (int)Errores.enumErrores.DirectorioDestinoNoSePuedeCrear, Errores.Descripciones[(int)Errores.enumErrores.DirectorioDestinoNoSePuedeCrear] + " " + directorio);
                Program.FinProceso(2);
            }

            try
            {
                String rutaArchivo = Path.Combine(directorio, "test_" + Guid.NewGuid().ToString("N") + ".txt");
                File.AppendAllText(rutaArchivo, "test");
                File.Delete(rutaArchivo);
            }
            catch (Exception)
            {
                FicheroErrores.RegistraError(rutaFicheroErrores, (int)Errores.enumErrores.DirectorioDestinoNoSePuedeEscribir, Errores.Descripciones[(int)Errores.enumErrores.DirectorioDestinoNoSePuedeEscribir] + " " + directorio);
                Program.FinProceso(2);
            }
        }

        /// <summary>
        /// Cualquier carpeta con el nombre impide la carga, aunque no tenga FORMULARIO.XML.
        /// </summary>
        private static void FormularioYaExistente(String dirTrabajo, String nombreFormulario, String rutaFicheroErrores)
        {
            if (Directory.Exists(Path.Combine(dirTrabajo, nombreFormulario)))
            {
                FicheroErrores.RegistraError(rutaFicheroErrores, (int)Errores.enumErrores.FormularioExistente, Errores.Descripciones[(int)Errores.enumErrores.FormularioExistente]);
                Program.FinProceso(2);
            }
        }

        private static void FormularioNoExistente(String dirTrabajo, String nombreFormulario, String rutaFicheroErrores)
        {
            if (!File.Exists(Path.Combine(Path.Combine(dirTrabajo, nombreFormulario), "FORMULARIO.XML")))
            {
                FicheroErrores.RegistraError(rutaFicheroErrores, (int)Errores.enumErrores.FormularioNoEncontrado, Errores.Descripciones[(int)Errores.enumErrores.FormularioNoEncontrado]);
                Program.FinProceso(2);
            }
        }
    }
}
