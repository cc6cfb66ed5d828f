namespace Bradeto.IURE.Dominios {
  /// <summary>
  /// Códigos del resultado de una regla o relación que el gestor de depuración guarda en
  /// COD_RESULTADO_TEST. Las pantallas de revisión y el proceso cuentan como incumplidas las filas
  /// con código 1: el gestor guarda con CUMPLIDO las relaciones que el motor evalúa a falso.
  /// </summary>
  public class ResultadoTest {
    public enum enumResultadoTest { NO_EVALUADO = 0, CUMPLIDO = 1, INCUMPLIDO = 2 };
  }
}
