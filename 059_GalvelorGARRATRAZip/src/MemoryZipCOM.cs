/*
 * Exposes the two XML zip helpers to COM clients through an automatically generated dual
 * interface. Any exception is turned into an empty return string, and its full text is placed in
 * the error parameter.
 */
using System.Runtime.InteropServices;

namespace Galvelor.GARRATRA.Zip
{
    [ClassInterface(ClassInterfaceType.AutoDual)]

    public class MemoryZipCOM
    {
        [DispId(1)]
        public string ComprimeXmlString(string xmlstr, string nombre, int nivelComp, ref string error)
        {
            // error is cleared first, so an empty error means success. An empty return string
            // alone cannot tell success from failure.
            error = string.Empty;
            try
            {
                return MemoryZip.ComprimeXmlString(xmlstr, nombre, nivelComp);
            }
            catch (System.Exception e)
            {
                error = e.ToString();
                return "";
            }
        }
        [DispId(2)]
        public string DesComprimeXmlString(string zip, string nombre, ref string error)
        {
            error = string.Empty;
            try
            {
                return MemoryZip.DesComprimeXmlString(zip, nombre);
            }
            catch (System.Exception e)
            {
                error = e.ToString();
                return "";
            }
        }
    }

}
