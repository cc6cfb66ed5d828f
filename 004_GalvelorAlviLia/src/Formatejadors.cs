/*
 * Builds three shared format objects once from the es-ES culture. nfibd is a storage format with
 * five decimals, a dot separator and no grouping. nfivisu keeps the culture's own separators, and
 * dtfi writes short dates as day.month.year.
 */
namespace Galvelor.AlviLia
{
    using System.Globalization;

    public sealed class Formatejadors
    {
        public static NumberFormatInfo nfibd;
        public static NumberFormatInfo nfivisu;
        public static DateTimeFormatInfo dtfi;

        static Formatejadors()
        {
            nfibd = new CultureInfo("es-ES", true).NumberFormat;
            nfivisu = new CultureInfo("es-ES", true).NumberFormat;
            dtfi = new CultureInfo("es-ES", true).DateTimeFormat;
            nfibd.NumberDecimalDigits = 5;
            nfibd.NumberDecimalSeparator = ".";
            nfibd.NumberGroupSeparator = "";
            nfibd.NumberNegativePattern = 1;
            nfivisu.NumberNegativePattern = 1;
            dtfi.ShortDatePattern = "dd.MM.yyyy";
        }
    }
}
