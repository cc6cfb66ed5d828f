/*
 * Reads the command-line switches of each batch command into ref variables. Every argument,
 * including the command switch itself, must start with a slash. Values are given as /KEY:value,
 * and the key is matched without regard to case. Each ValidaParametros method first checks that
 * format, then fetches its keys in a fixed order. The first missing required key prints a message
 * and ends the process with code 2, so later keys are never checked. Optional keys get defaults: a
 * default working directory, the name as description, and yes/no flags set only by the literal
 * values SI and NO.
 */
using System;

namespace Bradeto.IURE.ClienteBatch
{
    // Interpreta los parámetros de la línea de comandos
    public static class InterpretaParametros
    {
        // Valida los parámetros para el 'abrir'
        internal static void ValidaParametrosAbrir(String[] args, ref String nombre, ref String pathDirTrabajo)
		{
            // Runs before any lookup, so a malformed argument ends the process even when all
            // required keys are present.
            ValidaFormatoParametros(args);

            // A key given as /NOMBRE: with nothing after the colon returns an empty string and is
            // treated as missing.
            nombre = DameValorParametro(args, "NOMBRE");
            if (nombre == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro NOMBRE.");
                Program.FinProceso(2);
            }

            pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO");
            if (pathDirTrabajo == String.Empty)
            {
                // DIRTRABAJO is optional for every command and falls back to a default path.
                pathDirTrabajo = Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto();
            }
        }


        // Valida los parámetros para el 'borrar'
        internal static void ValidaParametrosBorrar(String[] args, ref String nombre, ref String pathDirTrabajo)
        {
            // Same checks and defaults as ValidaParametrosAbrir; the two differ only in the
            // command that uses the values.
            ValidaFormatoParametros(args);

            nombre = DameValorParametro(args, "NOMBRE");
            if (nombre == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro NOMBRE.");
                Program.FinProceso(2);
            }

            pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO");
            if (pathDirTrabajo == String.Empty)
            {
                pathDirTrabajo = Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto();
            }
        }


        // Valida los parámetros para el 'cargar'
        internal static void ValidaParametrosCargar(String[] args, ref String nombre, ref String desc, ref String pathDirTrabajo, ref String pathZIPEntrada, ref String pathFicheroErrores)
        {
            ValidaFormatoParametros(args);

            nombre = DameValorParametro(args, "NOMBRE");
            if (nombre == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro NOMBRE.");
                Program.FinProceso(2);
            }

            pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO");
            if (pathDirTrabajo == String.Empty)
            {
                pathDirTrabajo = Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto();
            }

            desc = DameValorParametro(args, "DESC");
            if (desc == String.Empty)
            {
                // Without DESC the description is the name, so /NOMBRE:Dep1 alone gives desc Dep1.
                desc = nombre;
            }

            pathZIPEntrada = DameValorParametro(args, "DATOSENTRADA");
            if (pathZIPEntrada == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro DATOSENTRADA.");
                Program.FinProceso(2);
            }

            // ERRORES is required here because the load writes its header, warnings and errors to
            // that file.
            pathFicheroErrores = DameValorParametro(args, "ERRORES");
            if (pathFicheroErrores == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro ERRORES.");
                Program.FinProceso(2);
            }
        }


        // Valida los parámetros para el 'validar'
        internal static void ValidaParametrosValidar(String[] args, ref String nombre, ref String pathDirTrabajo, ref String pathFicheroErrores)
        {
            // Validation needs no input file, only the name, the working directory and the error
            // file.
            ValidaFormatoParametros(args);

            nombre = DameValorParametro(args, "NOMBRE");
            if (nombre == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro NOMBRE.");
                Program.FinProceso(2);
            }

            pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO");
            if (pathDirTrabajo == String.Empty)
            {
                pathDirTrabajo = pathDirTrabajo = Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto(); ;
            }

            pathFicheroErrores = DameValorParametro(args, "ERRORES");
            if (pathFicheroErrores == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro ERRORES.");
                Program.FinProceso(2);
            }
        }


        // Valida los parámetros para el 'envío'
        internal static void ValidaParametrosEnvio(String[] args, ref String nombre, ref String pathDirTrabajo, ref String pathSalida, ref String pathFicheroErrores, ref Boolean forzarEnvio, ref String pathFicheroPDF_Certificado)
        {
            ValidaFormatoParametros(args);

            nombre = DameValorParametro(args, "NOMBRE");
            if (nombre == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro NOMBRE.");
                Program.FinProceso(2);
            }

            String valorForzarEnvio = DameValorParametro(args, "FORZARENVIO");
            // Only SI, in any case, sets forzarEnvio; an absent key or any other value such as YES
            // leaves it false.
            forzarEnvio = false;
            if (valorForzarEnvio.ToUpper() == "SI") forzarEnvio = true;

            pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO");
            if (pathDirTrabajo == String.Empty)
            {
                pathDirTrabajo = pathDirTrabajo = Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto();
            }

            // DIRSALIDA has no default and must be given.
            pathSalida = DameValorParametro(args, "DIRSALIDA");
            if (pathSalida == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro DIRSALIDA.");
                Program.FinProceso(2);
            }

            pathFicheroErrores = DameValorParametro(args, "ERRORES");
            if (pathFicheroErrores == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro ERRORES.");
                Program.FinProceso(2);
            }

            // PDFCERTIFICADO is optional for this command and is left empty when absent, unlike in
            // ValidaParametrosTerminarEnvio.
            pathFicheroPDF_Certificado = DameValorParametro(args, "PDFCERTIFICADO");
        }


        // Valida los parámetros para el 'PreGenerarEnvio'
        internal static void ValidaParametrosPreGenerar(String[] args, ref String nombre, ref String pathDirTrabajo, ref String pathFicheroErrores)
        {
            ValidaFormatoParametros(args);

            nombre = DameValorParametro(args, "NOMBRE");
            if (nombre == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro NOMBRE.");
                Program.FinProceso(2);
            }

            pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO");
            if (pathDirTrabajo == String.Empty)
            {
                pathDirTrabajo = pathDirTrabajo = Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto();
            }
            
            pathFicheroErrores = DameValorParametro(args, "ERRORES");
            if (pathFicheroErrores == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro ERRORES.");
                Program.FinProceso(2);
            }
        }



        // Valida los parámetros para el 'TerminarEnvio'
        internal static void ValidaParametrosTerminarEnvio(String[] args, ref String nombre, ref String pathDirTrabajo, ref String pathSalida, ref String pathFicheroErrores, ref String pathFicheroPDF_Certificado, ref Boolean adjuntarHuella)
        {
            ValidaFormatoParametros(args);

            nombre = DameValorParametro(args, "NOMBRE");
            if (nombre == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro NOMBRE.");
                Program.FinProceso(2);
            }

            pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO");
            if (pathDirTrabajo == String.Empty)
            {
                pathDirTrabajo = pathDirTrabajo = Utiles.DatosAplicacion.GetRutaDirectorioTrabajoDefecto();
            }

            pathSalida = DameValorParametro(args, "DIRSALIDA");
            if (pathSalida == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro DIRSALIDA.");
                Program.FinProceso(2);
            }

            pathFicheroErrores = DameValorParametro(args, "ERRORES");
            if (pathFicheroErrores == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro ERRORES.");
                Program.FinProceso(2);
            }

            // Here the certificate PDF is required, because TerminarEnvio inspects that file and
            // passes it to the final generation.
            pathFicheroPDF_Certificado = DameValorParametro(args, "PDFCERTIFICADO");
            if (pathFicheroPDF_Certificado == String.Empty)
            {
                Console.WriteLine("Debe especificar el parámetro PDFCERTIFICADO.");
                Program.FinProceso(2);
            }

            String valorAdjuntarHuella = DameValorParametro(args, "ADJUNTARHUELLA");
            // Attaching the fingerprint defaults to on; only NO, in any case, turns it off, so an
            // absent key, an empty value or SI all give true.
            adjuntarHuella = true;
            if (valorAdjuntarHuella.ToUpper() == "NO") adjuntarHuella = false;
        }






        // Valida el formato de los parámetros
        private static void ValidaFormatoParametros(String[] parametros)
        {
            // Every argument is checked, so the command word in args[0] must also begin with a
            // slash, as /CARGAR does.
            foreach (String parametro in parametros)
            {
                // An empty argument fails the length test before Substring is reached, so no
                // out-of-range call is made.
                if (parametro.Length == 0 || parametro.Substring(0, 1) != "/")
                {
                    Console.WriteLine("Formato de parámetros incorrecto.");
                    Program.FinProceso(2);
                }
            }
        }


        // Devuelve el valor de un parámetros
        private static String DameValorParametro(String[] parametros, String Parametro)
        {
            // Arguments are scanned in order and the first match wins, so with /NOMBRE:A /NOMBRE:B
            // the result is A.
            foreach (String parametro in parametros)
            {
                // Only the argument is upper-cased for the comparison, so the returned value keeps
                // its original case. Example: for /nombre:Dep1 the prefix is /NOMBRE:, eight
                // characters long, and the result is Dep1.
                String cadena = "/" + Parametro.ToUpper() + ":";
                if (parametro.ToUpper().StartsWith(cadena))
                {
                    return parametro.Substring(cadena.Length, parametro.Length - cadena.Length);
                }
            }
            // An empty string signals an absent key; every caller tests the result against
            // String.Empty.
            return "";
        }
    }
}
