/*
 * Lists the outcomes a process can report, each with a Spanish description found by casting the
 * enum value to Int32 and using it as the key of Descripciones.
 */
namespace Bradeto.IURE.Dominios {
  using System;
  using System.Collections.Generic;

  public class Proceso {
    public enum enumResultado { SinError = 0, ErroresRecomendados = 1, ErroresObligatorios = 2, NoRealizado = 3, Error_No_Controlado = 4,
      // Otras grafías de los llamadores
      Realizado_Correctamente = SinError, ERROR_ERAPREVIO = NoRealizado, ERROR_CATEGORIA = Error_No_Controlado };

    private static Dictionary<Int32, string> descripciones;
    public static Dictionary<Int32, string> Descripciones
    {
      get
      {
        // This dictionary is rebuilt on every read. The aliases share the values 0, 3 and 4, so
        // ERROR_ERAPREVIO, for example, reads the NoRealizado text about missing pregeneration
        // files.
        descripciones = new Dictionary<Int32, string>();
        descripciones[(Int32)enumResultado.SinError] = "Sin error.";
        descripciones[(Int32)enumResultado.ErroresRecomendados] = "Existen errores recomendados.";
        descripciones[(Int32)enumResultado.ErroresObligatorios] = "Existen errores obligatorios.";
        descripciones[(Int32)enumResultado.NoRealizado] = "No existen los ficheros de la pregeneración.";
        descripciones[(Int32)enumResultado.Error_No_Controlado] = "Error no controlado.";
        return descripciones;
      }
    }
  }
}
