using System;
using System.Net;
using System.Xml;

namespace Bradeto.IURE.Utiles
{
    /// <summary>
    /// Métodos utilizados para comprobar la versión del aplicativo
    /// </summary>
    public class ControlVersiones
    {
        /// <summary>
        /// Método para obtener la última versión del aplicativo
        /// </summary>
        /// <param name="Url">dirección web de la página que contiene la última versión del aplicativo</param>
        /// <param name="versionActual">versión actual del aplicativo</param>
        /// <returns>última versión del aplicativo</returns>
        public static VersionApp DameUltimaVersion(string Url, string versionActual)
        {
            return DameVersionAplicativo(PeticionWeb(Url), "IURE", versionActual);
        }

        /// <summary>
        /// Método para obtener la última versión del aplicativo
        /// </summary>
        /// <param name="Url">dirección web de la página que contiene la última versión del aplicativo</param>
        /// <param name="versionActual">versión actual del aplicativo</param>
        /// <param name="direccionProxy">dirección del proxy</param>
        /// <param name="puerto">puerto para la conexión con el proxy</param>
        /// <param name="usuario">usuario con el que conectar al proxy</param>
        /// <param name="contraseña">contraseña para conectar al proxy</param>
        /// <returns>última versión del programa</returns>
        public static VersionApp DameUltimaVersion(string Url, string versionActual, string direccionProxy, int puerto, string usuario, string contraseña)
        {
            return DameVersionAplicativo(PeticionWebProxy(Url, direccionProxy, puerto, usuario, contraseña), "IURE", versionActual);
        }

        /// <summary>
        /// Método para comprobar si la versión actual del aplicativo es la última
        /// </summary>
        /// <param name="versionActual">versión actual del aplicativo</param>
        /// <param name="versionUltima">última versión de aplicativo</param>
        /// <returns>indica si la versión actual del aplicativo es posible que tenga problemas</returns>
        /// <remarks>tiene en cuenta que si la versión actual es superior a la última versión indica que es la última,
        /// evitando con ello problemas con las versiones beta que pueden tener números de versión superior a la última versión</remarks>
        public static bool EsUltimaVersion(string versionActual, string versionUltima)
        {
            if (versionActual != versionUltima)
            {
                string[] ActualDesglosado = versionActual.Split(Convert.ToChar("."));
                string[] UltimaDesglosado = versionUltima.Split(Convert.ToChar("."));
                if (Convert.ToInt32(UltimaDesglosado[0]) > Convert.ToInt32(ActualDesglosado[0]))
                    return false;
                else
                {
                    if (Convert.ToInt32(UltimaDesglosado[0]) == Convert.ToInt32(ActualDesglosado[0]))
                    {
                        if (Convert.ToInt32(UltimaDesglosado[1]) > Convert.ToInt32(ActualDesglosado[1]))
                            return false;
                        else
                        {
                            if (Convert.ToInt32(UltimaDesglosado[1]) == Convert.ToInt32(ActualDesglosado[1]))
                            {
                                if (Convert.ToInt32(UltimaDesglosado[2]) > Convert.ToInt32(ActualDesglosado[2]))
                                    return false;
                                else
                                {
                                    if (Convert.ToInt32(UltimaDesglosado[2]) == Convert.ToInt32(ActualDesglosado[2]))
                                    {
                                        if (Convert.ToInt32(UltimaDesglosado[3]) > Convert.ToInt32(ActualDesglosado[3]))
                                            return false;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return true;
        }

        private static VersionApp DameVersionAplicativo(string html, string aplicacion, string versionActual)
        {
            return DameVersionHTML(html, aplicacion, versionActual);
        }

        private static string PeticionWeb(string URL)
        {
            string result = "";
            HttpWebRequest HttpWReq = (HttpWebRequest)WebRequest.Create(URL);
            HttpWReq.Accept = "*/*";
            HttpWReq.AllowAutoRedirect = true;
            HttpWReq.UserAgent = "http_requester/0.1";
            HttpWReq.Timeout = 7000;
            HttpWReq.Method = "GET";
            HttpWebResponse HttpWResp = (HttpWebResponse)HttpWReq.GetResponse();
            if (HttpWResp.StatusCode == HttpStatusCode.OK)
            {
                System.IO.StreamReader str = new System.IO.StreamReader(HttpWResp.GetResponseStream());
                result = str.ReadToEnd();
            }
            HttpWResp.Close();
            return result;
        }

        private static string PeticionWebProxy(string URL, string direccionProxy, int puerto, string username, string password)
        {
            string result = "";
            direccionProxy = direccionProxy.ToLower().Replace("http://", "");
            Uri newUri = new Uri("http://" + direccionProxy + ":" + puerto.ToString() + "/");
            WebProxy myProxy = new WebProxy();
            myProxy.Address = newUri;
            myProxy.Credentials = new NetworkCredential(username, password);
            HttpWebRequest HttpWReq = (HttpWebRequest)WebRequest.Create(URL);
            HttpWReq.Accept = "*/*";
            HttpWReq.AllowAutoRedirect = true;
            HttpWReq.UserAgent = "http_requester/0.1";
            HttpWReq.Timeout = 15000;
            HttpWReq.Method = "GET";
            HttpWReq.Proxy = myProxy;
            HttpWebResponse HttpWResp = (HttpWebResponse)HttpWReq.GetResponse();
            if (HttpWResp.StatusCode == HttpStatusCode.OK)
            {
                System.IO.StreamReader str = new System.IO.StreamReader(HttpWResp.GetResponseStream());
                result = str.ReadToEnd();
            }
            HttpWResp.Close();
            return result;
        }

        private static System.Collections.Generic.Dictionary<string, string> DameVersiones(string str)
        {
            XmlDocument xml = new XmlDocument();
            xml.XmlResolver = null;
            xml.LoadXml(str);
            XmlNode body = xml.SelectSingleNode("//body");
            System.Collections.Generic.Dictionary<string, string> dicVersiones = new System.Collections.Generic.Dictionary<string, string>();
            foreach (XmlNode nodo in body.ChildNodes)
            {
                string line = nodo.InnerText;
                if (line.Contains("="))
                {
                    string[] dato = line.Split(Convert.ToChar("="));
                    dicVersiones.Add(dato[0], dato[1]);
                }
            }
            return dicVersiones;
        }

        private static VersionApp DameVersionHTML(string html, string aplicacion, string versionActual)
        {
            XmlDocument xml = new XmlDocument();
            xml.XmlResolver = null;
            xml.LoadXml(html);
            XmlNode body = xml.SelectSingleNode("//body");
            string versionApp = versionActual;
            bool obligatoria = false;
            string comentarios = "";
            foreach (XmlNode nodo in body.ChildNodes)
            {
                string line = nodo.InnerText;
                if (line.Contains("="))
                {
                    string[] dato = line.Split(Convert.ToChar("="));
                    if (dato[0] == aplicacion)
                        versionApp = dato[1];
                }
            }
            body = xml.SelectSingleNode("//obligatoriedad");
            if (body != null)
            {
                foreach (XmlNode nodo in body.ChildNodes)
                {
                    string line = nodo.InnerText;
                    if (line.Contains("="))
                    {
                        string[] dato = line.Split(Convert.ToChar("="));
                        if (dato[0] == aplicacion)
                        {
                            obligatoria = (dato[1] == "1");
                        }
                    }
                }
            }
            body = xml.SelectSingleNode("//comentarios");
            if (body != null)
            {
                foreach (XmlNode nodo in body.ChildNodes)
                {
                    string line = nodo.InnerText;
                    if (line.Contains("="))
                    {
                        string[] dato = line.Split(Convert.ToChar("="));
                        if (dato[0] == aplicacion)
                        {
                            if (comentarios != "") comentarios += Environment.NewLine;
                            comentarios += dato[1];
                        }
                    }
                }
            }

            return new VersionApp(aplicacion,versionApp,obligatoria,comentarios);
        }

    }
}
