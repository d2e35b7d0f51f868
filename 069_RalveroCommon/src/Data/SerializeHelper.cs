/*
 * Wraps DataContractSerializer to turn objects into byte arrays or text and back, to deep-clone by
 * serializing and then deserializing, and to copy one object's data into another through such a
 * clone. Reading swallows every failure and returns default(T), while writing lets exceptions
 * propagate. The generic class binds one serializer to a type and forwards each call to the
 * extension methods.
 */
using System.IO;
using System.Runtime.Serialization;

namespace Ralvero.Common.Data
{
    public static class DataContractSerializerMixIn
    {
        public static T GetObject<T>(this DataContractSerializer serializer, string text)
        {
            return serializer.GetObject<T>(text.EncodeToBytes());
        }

        public static T GetObject<T>(this DataContractSerializer serializer, byte[] bytes)
        {
            try
            {
                // Null input and any deserialization error, including a cast to the wrong T, both
                // yield default(T), so callers cannot tell them apart.
                if (bytes == null)
                    return default(T);

                using (var ms = new MemoryStream(bytes))
                {
                    return (T)serializer.ReadObject(ms);
                }
            }
            catch
            {
                return default(T);
            }
        }

        public static string GetText(this DataContractSerializer serializer, object obj)
        {
            return serializer.GetBytes(obj).DecodeToStr();
        }

        public static byte[] GetBytes(this DataContractSerializer serializer, object obj)
        {
            using (var ms = new MemoryStream())
            {
                serializer.WriteObject(ms, obj);

                // ToArray copies only the written length, not the stream's spare buffer capacity.
                return ms.ToArray();
            }
        }

        public static T CloneObject<T>(this DataContractSerializer serializer, T source)
        {
            // If the source cannot be written, the exception escapes; only the read half falls
            // back to default(T).
            var bytes = serializer.GetBytes(source);
            return serializer.GetObject<T>(bytes);
        }

        /// <summary>A deep copy of the object by a DataContractSerializer of its type (default(T) if the round trip fails)</summary>
        public static T CloneByDataContractSerializer<T>(this T source) => new DataContractSerializer(typeof(T)).CloneObject(source);

        public static void Copy<T>(this DataContractSerializer serializer, T source, T result)
        {
            var clone = serializer.CloneObject(source);
            NameBasedConverter.Copy(clone, result);
        }
    }

    public class DataContractSerializer<T>
    {
        /// <summary>
        /// Built once in the constructor and reused for every call on this instance.
        /// </summary>
        private DataContractSerializer Serializer { get; }

        public DataContractSerializer()
        {
            Serializer = new DataContractSerializer(typeof(T));
        }

        public T GetObject(string text)
        {
            return Serializer.GetObject<T>(text);
        }

        public T GetObject(byte[] bytes)
        {
            return Serializer.GetObject<T>(bytes);
        }

        public string GetText(T obj)
        {
            return Serializer.GetText(obj);
        }

        public byte[] GetBytes(T obj)
        {
            return Serializer.GetBytes(obj);
        }

        public T CloneObject(T source)
        {
            return Serializer.CloneObject(source);
        }

        public void Copy(T source, T result)
        {
            Serializer.Copy(source, result);
        }
    }
}
