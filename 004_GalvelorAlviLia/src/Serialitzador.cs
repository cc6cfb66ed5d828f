using Galvelor.GARRATRA.Zip;
using System;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace Galvelor.AlviLia
{
    /// <summary>
    /// Util classe to serialize IDefFormat
    /// </summary>
    public static class Serialitzador
    {
        public static void Serialize(Stream os, object ob)
        {
            MemoryStream stm = new MemoryStream();
            BinaryFormatter serializer = new BinaryFormatter();
            serializer.Serialize(stm, ob);
            stm.Position = 0;
            BZip2.Compress(stm, os, 9);
            stm.Close();
        }

        public static object DeSerialize(Stream istm)
        {
            object ob;
            MemoryStream stm = new MemoryStream();
            try
            {
                BZip2.Decompress(istm, stm);
            }
            catch (Exception e)
            {
                stm.Close();
                throw new Exception("No ha sido posible descomprimir la definición de formulario.", e);
            }
            stm.Position = 0;
            BinaryFormatter serializer = new BinaryFormatter();
            try
            {
                ob = serializer.Deserialize(stm);
            }
            catch (Exception e)
            {
                stm.Close();
                throw new Exception("No ha sido posible des-serializar la definición de formulario.", e);
            }
            stm.Close();
            return ob;
        }


        public static string Serialize(object ob)
        {
            MemoryStream stm = new MemoryStream();
            BinaryFormatter serializer = new BinaryFormatter();
            serializer.Serialize(stm, ob);
            stm.Position = 0;
            string res = BZip2.Compress(stm, 9);
            stm.Dispose();
            return res;
        }

        public static object DeSerialize(string str)
        {
            if (str == null || str.Length == 0)
            {
                throw new Exception("La definición de formulario está vacía");
            }
            object ob;
            MemoryStream stm = new MemoryStream();
            try
            {
                BZip2.Decompress(str, stm);
            }
            catch (Exception e)
            {
                stm.Close();
                throw new Exception("No ha sido posible descomprimir la definición de formulario.", e);
            }
            stm.Position = 0;
            BinaryFormatter serializer = new BinaryFormatter();
            try
            {
                ob = serializer.Deserialize(stm);
            }
            catch (Exception e)
            {
                stm.Close();
                throw new Exception("No ha sido posible des-serializar la definición de formulario.", e);
            }
            stm.Close();
            return ob;
        }
    }
}
