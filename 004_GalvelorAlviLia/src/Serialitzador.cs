/*
 * Turns an object graph into BZip2-compressed BinaryFormatter data and back, through either a
 * stream or a string. Writing formats the object into a MemoryStream, rewinds it and compresses it
 * into the output. Reading goes the other way: it decompresses into memory, rewinds, and
 * deserializes with DefinicioFormulariBinder, which checks every type named in the data. Any
 * failure while decompressing or deserializing is rethrown as a plain Exception with a message for
 * that step and the original as its inner exception.
 */
using Galvelor.GARRATRA.Zip;
using System;
using System.IO;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;

namespace Galvelor.AlviLia
{
    /// <summary>
    /// Tipus que admet la des-serialització d'una definició de formulari: els del programa, les col·leccions,
    /// els tipus bàsics, MemoryStream i els de System.Drawing. Qualsevol altre tipus es refusa.
    /// </summary>
    public sealed class DefinicioFormulariBinder : SerializationBinder
    {
        private static readonly string[] tipusBasics = new string[] {
            "System.String", "System.Boolean", "System.Byte", "System.SByte", "System.Char",
            "System.Decimal", "System.Double", "System.Single", "System.Int16", "System.Int32",
            "System.Int64", "System.UInt16", "System.UInt32", "System.UInt64",
            "System.DateTime", "System.TimeSpan", "System.Guid", "System.IO.MemoryStream" };

        /// <summary>
        /// Returning null lets BinaryFormatter resolve the type itself. Any type that is not
        /// accepted throws instead, and that throw aborts the whole deserialization.
        /// </summary>
        public override Type BindToType(string assemblyName, string typeName)
        {
            // Array type names drop their trailing "[]", so "System.Int32[]" is checked as
            // "System.Int32" and arrays of accepted types pass too.
            string nom = typeName.EndsWith("[]", StringComparison.Ordinal) ? typeName.Substring(0, typeName.Length - 2) : typeName;
            // The comma in "System.Drawing," matches that exact assembly name and not longer ones
            // that share the prefix. From mscorlib, only collection types, Nullable`1 and the
            // tipusBasics entries are accepted.
            if (assemblyName.StartsWith("Galvelor.", StringComparison.Ordinal)
                || assemblyName.StartsWith("System.Drawing,", StringComparison.Ordinal)
                || (assemblyName.StartsWith("mscorlib", StringComparison.Ordinal)
                    && (nom.StartsWith("System.Collections.", StringComparison.Ordinal)
                        || nom.StartsWith("System.Nullable`1", StringComparison.Ordinal)
                        || Array.IndexOf(tipusBasics, nom) >= 0)))
            {
                return null;
            }
            throw new SerializationException("Tipo no permitido en la definición de formulario: " + typeName);
        }
    }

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
            // The formatter leaves the position at the end of the data, so without this rewind the
            // compressor would read nothing.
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
                // The data is decompressed fully into memory first because BinaryFormatter reads
                // the decompressed bytes, not the compressed input.
                BZip2.Decompress(istm, stm);
            }
            catch (Exception e)
            {
                stm.Close();
                throw new Exception("No ha sido posible descomprimir la definición de formulario.", e);
            }
            stm.Position = 0;
            BinaryFormatter serializer = new BinaryFormatter();
            // The binder must be set before Deserialize runs so that every type in the stream goes
            // through BindToType.
            serializer.Binder = new DefinicioFormulariBinder();
            try
            {
                ob = serializer.Deserialize(stm);
            }
            catch (Exception e)
            {
                stm.Close();
                // A SerializationException from the binder also ends up here, wrapped with the
                // deserialization message.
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
            // Null or empty input is refused before any decompression is attempted.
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
            serializer.Binder = new DefinicioFormulariBinder();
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
