/*
 * Writes a plain-text error file for the batch commands. ReseteaErrores deletes any earlier file
 * and writes a header with the run time, working directory, form name and operation. The two
 * RegistraError overloads then append one line per error or warning. Every write reopens the file
 * through File.AppendAllText, so the header must be written first if it is to lead the file. A
 * failed delete or write prints the path to the console and ends the process with code 2.
 */
using System;
using Bradeto.IURE.Dominios;
using System.IO;

namespace Bradeto.IURE.ClienteBatch
{
    // Gestiona el fichero de errores
    public static class FicheroErrores
    {
        // Resetea el fichero
        internal static void ReseteaErrores(String ficheroErrores, String DirTrabajo, String NombreDeposito, String Operacion)
        {
            // Deleting first makes the header below start a fresh file, instead of being appended
            // to an earlier run's output.
            try
            {
                if (File.Exists(ficheroErrores)) File.Delete(ficheroErrores);
            }
            catch (Exception)
            {
                Console.WriteLine("No se puede eliminar el fichero de errores. " + ficheroErrores);
                Program.FinProceso(2);
            }

            try
            {
                // Date and time parts are not zero-padded, so a minute of 7 is written as 7, not
                // 07.
                String fecha = DateTime.Now.Day.ToString() + "/" + DateTime.Now.Month.ToString() + "/" + DateTime.Now.Year.ToString();
                fecha = fecha + " " + DateTime.Now.Hour.ToString() + ":" + DateTime.Now.Minute.ToString() + ":" + DateTime.Now.Second.ToString();

                File.AppendAllText(ficheroErrores, "Fecha: " + fecha + Environment.NewLine);
                File.AppendAllText(ficheroErrores, "Directorio de trabajo: " + DirTrabajo + Environment.NewLine);
                File.AppendAllText(ficheroErrores, "Nombre del formulario: " + NombreDeposito + Environment.NewLine);
                File.AppendAllText(ficheroErrores, "Operación: " + Operacion + Environment.NewLine);
            }
            catch (Exception)
            {
                Console.WriteLine("No se puede escribir en el fichero de errores. " + ficheroErrores);
                Program.FinProceso(2);
            }
        }


        // Registra un error
        internal static void RegistraError(String ficheroErrores, int codigo, String desc)
        {
            try
            {
                // The code is padded to at least three digits, so 7 becomes 007 | desc, while a
                // longer code such as 1234 is kept whole.
                File.AppendAllText(ficheroErrores, codigo.ToString().PadLeft(3, '0') + " | " + desc + Environment.NewLine);
            }
            catch (Exception)
            {
                Console.WriteLine("No se puede escribir en el fichero de errores. " + ficheroErrores);
                Program.FinProceso(2);
            }
        }


        // Registra un error
        internal static void RegistraError(String ficheroErrores, Errores.enumErrores codigo, params String[] parametros)
        {
            try
            {
                // The enum's numeric value is the code, and the text comes from
                // Errores.DameTextoError filled with the given parameters.
                File.AppendAllText(ficheroErrores, ((int)codigo).ToString().PadLeft(3, '0') + " | " + Errores.DameTextoError(codigo, parametros) + Environment.NewLine);
            }
            catch (Exception)
            {
                Console.WriteLine("No se puede escribir en el fichero de errores. " + ficheroErrores);
                Program.FinProceso(2);
            }
        }
    }
}
