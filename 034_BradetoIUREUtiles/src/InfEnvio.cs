/*
 * Records the outcome of a submission and persists it as XML: the sent flag, reference, paths of
 * the receipt, fingerprint and zip files, and correction details. Serializar writes every public
 * field to a file, and DesSerializar rebuilds an instance from such a file.
 */
using System;

namespace Bradeto.IURE.Utiles
{
    public class InfEnvio
    {
        public bool Enviado = false;
        public string MensajeAPIRenterix = string.Empty;
        public string Referencia = string.Empty;
        public DateTime FechaEnvio;
        public string PathPdfAcuse = string.Empty;
        public string PathPdfHuella = string.Empty;
        public string PathZip = string.Empty;
        public bool Telematicacompleta = true;
        public bool Subsanacion = false;
        public string NumEntradaSubsanacion = "0";
        public int EjerEntradaSubsanacion;

        public void Serializar(string fichero)
        {
            System.Xml.Serialization.XmlSerializer serializador = new System.Xml.Serialization.XmlSerializer(this.GetType());
            // FileMode.Create overwrites an existing file, and FileShare.None blocks other access
            // until the stream is closed.
            System.IO.Stream stream = new System.IO.FileStream(fichero, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None);

            serializador.Serialize(stream, this);
            stream.Close();
        }

        public static InfEnvio DesSerializar(string fichero)
        {
            InfEnvio inf = new InfEnvio();

            System.Xml.Serialization.XmlSerializer serializador = new System.Xml.Serialization.XmlSerializer(inf.GetType());
            System.IO.Stream stream = new System.IO.FileStream(fichero, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read);

            // XmlSerializer builds its own instance, so fields missing from the XML keep their
            // initializers. For example, NumEntradaSubsanacion stays "0" and Telematicacompleta
            // stays true. The instance created above only supplies the type.
            inf = (InfEnvio)serializador.Deserialize(stream);
            stream.Close();

            return inf;

        }
    }
}
