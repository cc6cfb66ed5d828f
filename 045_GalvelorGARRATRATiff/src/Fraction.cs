/*
 * Approximates a double by an int fraction using continued fractions, for TIFF Rational values.
 * The sign is dropped, so -0.5 gives 1/2.
 */
namespace Galvelor.GARRATRA.Tiff {
  using System;

  /// <summary>
  /// Fracció numerador/denominador d'un valor Rational de TIFF (fraccions contínues).
  /// </summary>
  public class Fraction {
    private int numerador;
    private int denominador = 1;

    public Fraction(double valor) {
      valor = Math.Abs(valor);
      long n0 = 0, d0 = 1, n1 = 1, d1 = 0;
      double x = valor;
      // Example 0.75: the terms 0, 1 and 3 give 0/1, 1/1 and 3/4. The last term leaves no
      // remainder, so the loop stops at 3/4.
      for (int i = 0; i < 20; i++) {
        long a = (long)Math.Floor(x);
        long n2 = a * n1 + n0, d2 = a * d1 + d0;
        if (n2 > int.MaxValue || d2 > int.MaxValue) break;
        n0 = n1; d0 = d1; n1 = n2; d1 = d2;
        if (Math.Abs(x - a) < 1e-9 || Math.Abs(valor - (double)n1 / d1) < 1e-9) break;
        x = 1 / (x - a);
      }
      numerador = (int)n1;
      denominador = (int)Math.Max(d1, 1);
    }

    public int Numerator() { return numerador; }
    public int Denominator() { return denominador; }
  }
}
