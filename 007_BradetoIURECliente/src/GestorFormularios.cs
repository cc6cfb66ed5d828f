/*
 * Loads, lists, creates and deletes forms, each kept in its own subfolder of a working directory.
 * DameFormularios and DameNombresFormularios scan the immediate subfolders and pass each one to
 * DameFormulario. DameFormulario loads a form through Formulario.Cargar and returns null when that
 * reports failure. Insertar creates the form's folder only when it is missing, then saves the
 * form, and Eliminar removes the folder with all its contents.
 */
using Bradeto.IURE.Entidades;
using System;
using System.Collections.Generic;
using System.IO;

namespace Bradeto.IURE.Cliente
{
    public class GestorFormularios
    {
        public static List<Formulario> DameFormularios(string dirTrabajo)
        {
            List<Formulario> lista = new List<Formulario>();
            string[] dirs = Directory.GetDirectories(dirTrabajo);
            foreach (string dir in dirs)
            {
                try
                {
                    // A subfolder that throws while loading, or that returns null, is skipped, so
                    // the list holds only forms that loaded.
                    Formulario f = DameFormulario(dir);
                    if (f != null)
                        lista.Add(f);
                }
                catch (Exception) { }
            }
            return lista;
        }
        public static List<string> DameNombresFormularios(string dirTrabajo)
        {
            List<string> lista = new List<string>();
            string[] dirs = Directory.GetDirectories(dirTrabajo);
            foreach (string dir in dirs)
            {
                try
                {
                    Formulario f = DameFormulario(dir);
                    if (f != null)
                        lista.Add(f.Nombre.ToUpper());
                }
                catch (Exception) { }
            }
            return lista;
        }

        public static Formulario DameFormulario(string dirFormulario)
        {
            // Only one trailing backslash is removed, so "C:\w\f\" becomes "C:\w\f" before
            // loading.
            if (dirFormulario.EndsWith("\\"))
                dirFormulario = dirFormulario.Substring(0, dirFormulario.Length - 1);
            Formulario f = new Formulario();
            bool cargado = f.Cargar(dirFormulario);
            if (cargado)
                return f;
            return null;
        }

        public static void Insertar(FormularioDepuracion f)
        {
            string dir = f.Formulario.RutaDirectorio;
            if (!Directory.Exists(dir))
            {
                // User permissions are granted only on a folder created here, not on one that
                // already existed.
                Directory.CreateDirectory(dir);
                Utiles.Ficheros.DarPermisosUsuariosDir(dir);
            }
            f.Guardar();
        }
        public static void Eliminar(Formulario f)
        {
            string dir = f.RutaDirectorio;
            if (Directory.Exists(dir))
                Directory.Delete(dir, true);
        }
    }
}
