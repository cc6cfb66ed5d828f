/*
 * Mirrors the subtype tables for the form type: one value, 0, under four names, with a
 * description, a short name and a reverse code lookup. Each dictionary is rebuilt on every
 * property read.
 */
namespace Bradeto.IURE.Dominios {
  using System;
  using System.Collections.Generic;

  public class TipoFormulario {
    /// <summary>
    /// All four members equal 0, so ActualizacionTitularReal, AltaRegistrosMercantiles and BRADETO
    /// resolve to the same entries in all three dictionaries.
    /// </summary>
    public enum enumTipoFormulario { ActTR = 0, ActualizacionTitularReal = ActTR, AltaRegistrosMercantiles = ActTR, BRADETO = ActTR };

    private static Dictionary<Int32, string> descripciones;
    public static Dictionary<Int32, string> Descripciones
    {
      get
      {
        descripciones = new Dictionary<Int32, string>();
        descripciones[(Int32)enumTipoFormulario.ActTR] = "Declaración de identificación del titular real";
        return descripciones;
      }
    }

    private static Dictionary<Int32, string> nombres;
    public static Dictionary<Int32, string> Nombres
    {
      get
      {
        nombres = new Dictionary<Int32, string>();
        nombres[(Int32)enumTipoFormulario.ActTR] = "ATR";
        return nombres;
      }
    }

    private static Dictionary<String, Int32> codigos;
    public static Dictionary<String, Int32> Codigos
    {
      get
      {
        codigos = new Dictionary<String, Int32>();
        codigos["ATR"] = (Int32)enumTipoFormulario.ActTR;
        return codigos;
      }
    }
  }
}
