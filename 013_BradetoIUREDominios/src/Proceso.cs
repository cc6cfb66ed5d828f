namespace Bradeto.IURE.Dominios {
  using System;
  using System.Collections.Generic;

  public class Proceso {
    public enum enumResultado { SinError = 0, ErroresRecomendados = 1, ErroresObligatorios = 2 };

    private static Dictionary<Int32, string> descripciones;
    public static Dictionary<Int32, string> Descripciones
    {
      get
      {
        descripciones = new Dictionary<Int32, string>();
        descripciones[(Int32)enumResultado.SinError] = "Sin error.";
        descripciones[(Int32)enumResultado.ErroresRecomendados] = "Existen errores recomendados.";
        descripciones[(Int32)enumResultado.ErroresObligatorios] = "Existen errores obligatorios.";
        return descripciones;
      }
    }
  }
}
