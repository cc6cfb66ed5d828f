/*
 * Rounds x to the given digits with halves going away from zero, e.g. -2.345 at 2 digits: 234.5
 * plus 0.5 floors to 235, giving -2.35.
 */
namespace Galvelor.AlviLia
{
    using System;

    public static class Arrodonir
    {
        public static decimal RoundSimArit(decimal x, int digits)
        {
            if (digits > 28)
            {
                return x;
            }
            if (digits < -28)
            {
                return decimal.Zero;
            }
            decimal d = (decimal)Math.Pow(10.0, (double)digits);
            return ((decimal)Math.Sign(x)) * (Math.Floor((Math.Abs(x) * d) + 0.5M) / d);
        }
    }
}
