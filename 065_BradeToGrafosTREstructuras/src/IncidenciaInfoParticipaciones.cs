/*
 * Holds one incidence (kind, code, description, severity) and renders it as a single line of text;
 * both nested enums give several names to the same values.
 */
namespace BradeTo.GrafosTR.Estructuras
{
    public class IncidenciaInfoParticipaciones
    {
        public enum TipoIncidencia
        {
            Algoritmo,
            Grafo,
            Validacion,
            Llenado,
            // Nombres con que lo llaman el asistente, la carga de claves y el informe
            Error = Validacion,
            ErrorValidacion = Validacion,
            ErrorValidacionSoftware = Algoritmo,
            Aviso = Llenado,
            Asistente = Llenado
        }

        public enum Severidad
        {
            Error,
            Aviso,
            Warning = Aviso
        }

        public TipoIncidencia Tipo { get; set; }
        public string Codigo { get; set; }
        public string Descripcion { get; set; }
        public Severidad NivelSeveridad { get; set; }

        public IncidenciaInfoParticipaciones(TipoIncidencia tipo, string codigo,
                                                  string descripcion, Severidad severidad)
        {
            Tipo = tipo;
            Codigo = codigo;
            Descripcion = descripcion;
            NivelSeveridad = severidad;
        }

        public override string ToString()
        {
            // When an enum value has several names, .NET may print any one of them, so Aviso can
            // show as Llenado or Asistente.
            return string.Format("[{0}] {1} - {2}: {3}", NivelSeveridad, Tipo, Codigo, Descripcion);
        }
    }
}
