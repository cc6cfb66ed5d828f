/*
 * Provides file-system helpers for importing documents and for locating application folders.
 * CopiarFichero writes an incoming byte array into a destination folder only after three checks
 * pass in turn. First, the name must resolve inside that folder (RutaDentroDeCarpeta). Next, its
 * extension must be in the allowed list, and then its content must pass
 * ValidacionFicheros.ArchivoValido. Each rejection appends a Warning to the caller's list instead
 * of throwing. DameRutaMetadatos builds a per-ejercicio folder under the directory from
 * DameRutaEnsamblado, and DarPermisosUsuariosDir adds a full-control rule for the Everyone group
 * to a folder.
 */
using System;
using System.Collections.Generic;

namespace Bradeto.IURE.Utiles
{
    public class Ficheros
    {
        public static void DarPermisosUsuariosDir(string carpeta)
        {
            // Any exception, such as a missing folder or no right to change its ACL, is caught and
            // dropped. The caller then gets no signal, and the folder keeps its previous
            // permissions.
            try
            {
                System.Security.Principal.SecurityIdentifier everyoneSid = new System.Security.Principal.SecurityIdentifier(System.Security.Principal.WellKnownSidType.WorldSid, null);
                // The well-known world SID is translated into an account name, so the rule uses
                // whatever name the local system gives that group.
                System.Security.Principal.NTAccount account = (System.Security.Principal.NTAccount)everyoneSid.Translate(typeof(System.Security.Principal.NTAccount));
                System.Security.AccessControl.DirectorySecurity ds = System.IO.Directory.GetAccessControl(carpeta);
                // The rule is added to the ACL already read, not put in its place. It takes effect
                // only when SetAccessControl writes the ACL back.
                ds.AddAccessRule(new System.Security.AccessControl.FileSystemAccessRule(account.ToString(), System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.AccessControlType.Allow));
                System.IO.Directory.SetAccessControl(carpeta, ds);
            }
            catch (System.Exception)
            { }
        }

        public static void CopiarFichero(string carpetaDestino, string nombre, byte[] contenido, string extensionesPosibles, List<Warning> listaWarnings)
        {
            // Names that resolve outside the folder are rejected before anything is read or
            // written, such as '..\x.pdf' or a rooted path (Path.Combine then returns the rooted
            // name alone).
            if (!RutaDentroDeCarpeta(carpetaDestino, System.IO.Path.Combine(carpetaDestino, nombre)))
            {
                listaWarnings.Add(new Warning((int)Dominios.Errores.enumErrores.ImportacionFichero, "El fichero '" + nombre + "' no tiene un nombre válido. No se va a importar."));
                return;
            }

            // The extension is checked before the content, so a type not in the list never reaches
            // the content validators.
            if (ValidacionFicheros.ExtensionValida(nombre, extensionesPosibles))
            {
                string msgError = "";
                System.IO.MemoryStream myStream = new System.IO.MemoryStream(contenido);

                if (ValidacionFicheros.ArchivoValido(nombre, myStream, ref msgError))
                {
                    // FileMode.CreateNew throws IOException if a file with that name already
                    // exists, and nothing here catches it.
                    System.IO.FileStream fs = new System.IO.FileStream(System.IO.Path.Combine(carpetaDestino, nombre), System.IO.FileMode.CreateNew, System.IO.FileAccess.Write);
                    fs.Write(contenido, 0, contenido.Length);
                    fs.Close();
                }
                else
                {
                    listaWarnings.Add(new Warning((int)Dominios.Errores.enumErrores.ImportacionFichero, msgError + " No se va a importar."));
                }

                myStream.Close();
                myStream.Dispose();
            }
            else
            {
                listaWarnings.Add(new Warning((int)Dominios.Errores.enumErrores.ImportacionFichero, "El fichero '" + nombre + "' no es un tipo de archivo válido. No se va a importar."));
            }
        }

        private static bool RutaDentroDeCarpeta(string carpeta, string ruta)
        {
            // An empty folder means the current directory, taken with exactly one trailing
            // separator.
            string baseCompleta = string.IsNullOrEmpty(carpeta)
                ? System.IO.Path.GetFullPath(".").TrimEnd(System.IO.Path.DirectorySeparatorChar) + System.IO.Path.DirectorySeparatorChar
                : System.IO.Path.GetFullPath(carpeta);
            string rutaCompleta = System.IO.Path.GetFullPath(ruta);
            // The strict length test excludes the folder itself: an empty nombre combines to the
            // folder path, which has equal length and gives false. Example: with folder C:\in and
            // name ..\out\a.pdf, the full path is C:\out\a.pdf, which fails the prefix test. Case
            // is ignored.
            return rutaCompleta.Length > baseCompleta.Length &&
                   rutaCompleta.StartsWith(baseCompleta, StringComparison.OrdinalIgnoreCase);
        }

        public static string DameRutaEnsamblado()
        {
            // Under shadow copying, the executing assembly's Location points into the shadow
            // cache, so a configured PrivateBinPath is used when it is present.
            if (AppDomain.CurrentDomain.ShadowCopyFiles && !string.IsNullOrWhiteSpace(AppDomain.CurrentDomain.SetupInformation.PrivateBinPath))
                return AppDomain.CurrentDomain.SetupInformation.PrivateBinPath;
            else
                return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
        }

        public static string DameRutaMetadatos(int ejercicio)
        {
            // For ejercicio 1234, the result is the assembly folder combined with 'Metadatos1234'.
            return System.IO.Path.Combine(Ficheros.DameRutaEnsamblado(), "Metadatos" + ejercicio);
        }
    }
}
