/*
 * Maps numeric error codes to Spanish message templates and turns them into final error text. Each
 * enumErrores value is cast to Int32 and used as a key into the Descripciones table.
 * DameTextoError looks up the template for a code there and fills its placeholders with
 * caller-supplied strings. Because the table is rebuilt on every read of Descripciones, nothing
 * needs initialising before the first call.
 */
namespace Bradeto.IURE.Dominios {
  using System;
  using System.Collections.Generic;

  public class Errores {
    /// <summary>
    /// Every member has an explicit number, so the order of declaration changes nothing:
    /// FicheroPDFYaFirmado at 224 sits before 219 without shifting any value. Each named code from
    /// 101 to 224 has a template in Descripciones.
    /// </summary>
    public enum enumErrores
    {
      ReglasRecomendadas = 101,  
      ImportacionFichero = 102,
      OtrosDocumentos = 104,
      PDFHUellaDigital = 106,
      NuevaVersion=110,
      NoPosibleVerificarNuevaVersion = 111,
      IncluidoHuellaEnCAFYaContieneHuella = 115,
      NoControlado = 200,
      ZipFormatoIncorrecto = 201,
      XMLFormatoIncorrecto = 202,
      ReglasObligatorias = 206,
      EspacioDiscoInsuficiente = 208,
      DirectorioDestinoNoSePuedeEscribir = 209,
      FormularioExistente = 210,
      FormularioNoEncontrado = 211,
      DirectorioDestinoNoSePuedeCrear = 212,
      ClaveNoImportada = 213,
      CertificacionFormularioNoExiste = 216,
      FicherosPregeneracionNoExisten = 217,
      DirectorioDestinoNoSePuedeBorrar = 218,
      FicheroPDFYaFirmado=224,
      ENVIO_ErrorAlForzarGrabarrFormulAntesEnvio = 219,
      ENVIO_ErrorSobreciertaCategoria = 220,
      // Otras grafías de los llamadores
      CARGAR_CampoNoCargado = ClaveNoImportada,
      CARGA_EXCEPCION = NoControlado,
      FALTAN_OBLIG = ReglasObligatorias,
      PDF_FIRMADO = FicheroPDFYaFirmado,
      PDF_HUELLA_PRESENTE = IncluidoHuellaEnCAFYaContieneHuella,
    };

    private static Dictionary<Int32, string> descripciones;
    public static Dictionary<Int32, string> Descripciones
    {
      get
      {
        // Each read builds a new dictionary and overwrites the static field. A caller that adds or
        // changes entries in the returned dictionary affects only that instance, and the next read
        // starts again from these entries.
        descripciones = new Dictionary<Int32, string>();
        descripciones[(Int32)enumErrores.ReglasRecomendadas] = "Errores en reglas recomendadas.";
        descripciones[(Int32)enumErrores.ImportacionFichero] = "Error de importación de fichero. El fichero no se importa.";
        descripciones[(Int32)enumErrores.OtrosDocumentos] = "Error al cargar otros documentos.";
        descripciones[(Int32)enumErrores.PDFHUellaDigital] = "No se ha generado el PDF de la huella digital.";
        descripciones[(Int32)enumErrores.NuevaVersion] = "Existe una nueva versión del IURE en la página Web del Consejo Gestor Central.";
        descripciones[(Int32)enumErrores.NoPosibleVerificarNuevaVersion] = "No ha sido posible verificar si existe una nueva versión del IURE en la página Web del Consejo Gestor Central.";
        descripciones[(Int32)enumErrores.IncluidoHuellaEnCAFYaContieneHuella] = "Se ha incluido la huella en el CAF pero se ha detectado que ya contenía una huella.";
        // Only this template and the ClaveNoImportada one contain placeholders, so every other
        // code ignores any parameters passed to DameTextoError.
        descripciones[(Int32)enumErrores.NoControlado] = "Error no controlado. {0}";
        descripciones[(Int32)enumErrores.ZipFormatoIncorrecto] = "El fichero ZIP no tiene el formato correcto.";
        descripciones[(Int32)enumErrores.XMLFormatoIncorrecto] = "El fichero 'FORMULARIO.XML' que contiene el ZIP no tiene el formato correcto.";
        descripciones[(Int32)enumErrores.ReglasObligatorias] = "Reglas obligatorias incumplidas.";
        descripciones[(Int32)enumErrores.EspacioDiscoInsuficiente] = "Espacio insuficiente en disco para realizar la importación.";
        descripciones[(Int32)enumErrores.DirectorioDestinoNoSePuedeEscribir] = "No se puede escribir en el directorio de destino.";
        descripciones[(Int32)enumErrores.FormularioExistente] = "Formulario existente (deberá borrarse antes).";
        descripciones[(Int32)enumErrores.FormularioNoEncontrado] = "Formulario no encontrado";
        descripciones[(Int32)enumErrores.DirectorioDestinoNoSePuedeCrear] = "No se puede crear el directorio de destino";
        descripciones[(Int32)enumErrores.ClaveNoImportada] = "Clave no importada {0} - {1}.";
        descripciones[(Int32)enumErrores.CertificacionFormularioNoExiste] = "El fichero PDF de certificación de aprobación de formulario no existe.";
        descripciones[(Int32)enumErrores.FicherosPregeneracionNoExisten] = "No existen los ficheros de pregeneración.";
        descripciones[(Int32)enumErrores.DirectorioDestinoNoSePuedeBorrar] = "No se puede borrar del directorio de destino.";
        descripciones[(Int32)enumErrores.FicheroPDFYaFirmado] = "No se puede incluir la huella digital en un fichero PDF firmado digitalmente.";
        descripciones[(Int32)enumErrores.ENVIO_ErrorAlForzarGrabarrFormulAntesEnvio] = "No se ha podido grabar el formulario antes del envío.";
        descripciones[(Int32)enumErrores.ENVIO_ErrorSobreciertaCategoria] = "Error no controlado al generar el envío.";
        return descripciones;
      }
    }

    public static String DameTextoError(enumErrores idError, params string[] parametros)
    {
      // String.Format fills placeholders by position from parametros:
      // DameTextoError(ClaveNoImportada, "A", "B") gives "Clave no importada A - B.". Passing
      // fewer strings than the template has placeholders raises FormatException. A value cast from
      // an int that has no entry raises KeyNotFoundException from the indexer.
      return String.Format(Descripciones[(Int32)idError], parametros);
    }

  }
}
