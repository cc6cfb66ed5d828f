using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace BradeTo.GrafosTR.Deposito2InfoTR
{
    /// <summary>
    /// Claves (sin la "C") de las tablas de las páginas de Titular Real, fila a fila y columna a columna.
    /// Cada fila de una tabla es la de la anterior más 10.
    /// </summary>
    public class ListasClavesPaginasTR
    {
        // Denominación, documento, domicilio y datos registrales (Registro Mercantil, otro registro, LEI) de la declarante
        public static List<string> DameClavesEmpresaDeclarante()
        {
            return new List<string> { "1020", "1010", "8210001", "8210002", "8210003", "8210004" };
        }

        // Denominación, país de expedición, tipo de documento, documento, fecha de nacimiento, nacionalidad, residencia,
        // % participación directa, % participación indirecta
        public static List<List<string>> DameClavesTituralesRealesCapital() => Filas(8230001, 3, 9);
        public static List<List<string>> DameClavesTituralesRealesDerechoVoto() => Filas(8230101, 3, 9);

        // Documento del titular real, nivel, denominación, país de expedición, tipo de documento, documento,
        // nacionalidad, domicilio social, datos registrales o LEI
        public static List<List<string>> DameClavesSociedadesCapital() => Filas(8230201, 40, 9);
        public static List<List<string>> DameClavesSociedadesDerechoVoto() => Filas(8232001, 40, 9);

        // Documento del titular real, documento de la participante, documento de la participada, % participación directa
        public static List<List<string>> DameClavesParticipacionesCapital() => Filas(8231001, 40, 4);
        public static List<List<string>> DameClavesParticipacionesDerechoVoto() => Filas(8233001, 40, 4);

        // Denominación, país de expedición, tipo de documento, documento, fecha de nacimiento, nacionalidad, residencia:
        // una columna por cada millar (8210, 8214, 8215, 8211, 8212, 8213, 8216), filas 5 a 14 y 100 a 129
        public static List<List<string>> DameClavesAsimilados()
        {
            int[] columnas = { 8210000, 8214000, 8215000, 8211000, 8212000, 8213000, 8216000 };
            return Enumerable.Range(5, 10).Concat(Enumerable.Range(100, 30))
                .Select(fila => columnas.Select(c => (c + fila).ToString()).ToList()).ToList();
        }

        internal static List<List<string>> Filas(int primera, int numFilas, int numColumnas)
        {
            return Enumerable.Range(0, numFilas)
                .Select(f => Enumerable.Range(0, numColumnas).Select(c => (primera + f * 10 + c).ToString()).ToList()).ToList();
        }
    }

    /// <summary>
    /// Claves de la tabla de participaciones de las cuentas consolidadas.
    /// </summary>
    public class ListasClavesPaginasConso
    {
        // Participante: documento, LEI, denominación, país, tipo de dependencia; % participación indirecta;
        // participada: documento, LEI, denominación; % participación directa
        public static List<List<string>> DameClavesParticipantes() => ListasClavesPaginasTR.Filas(8240001, 40, 10);
    }

    public class Utiles
    {
        /// <summary>
        /// Porcentaje de una clave, con coma o punto decimal; 0 si no es un número.
        /// </summary>
        public static double Cadena2double(string valor)
        {
            double.TryParse((valor ?? "").Trim().Replace(',', '.'), NumberStyles.Float, CultureInfo.InvariantCulture, out double resultado);
            return resultado;
        }
    }
}
