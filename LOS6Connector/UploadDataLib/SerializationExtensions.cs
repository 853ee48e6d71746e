/*
 * Converts objects to and from byte arrays with BinaryFormatter; every type in the object graph
 * must be marked [Serializable] or Serialize throws.
 */
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace UploadDataLib
{
    public static class SerializationExtensions
    {
        public static byte[] Serialize<T>(this T dataObject)
        {
            using (MemoryStream stream = new MemoryStream())
            {
                BinaryFormatter formatter = new BinaryFormatter();
                formatter.Serialize(stream, dataObject);
                // MemoryStream.ToArray still works after Close, so the bytes are returned intact.
                stream.Close();
                return stream.ToArray();
            }
        }

        public static T Deserialize<T>(this byte[] data)
        {
            using (MemoryStream stream = new MemoryStream(data))
            {
                BinaryFormatter formatter = new BinaryFormatter();
                // Throws InvalidCastException when the stored object is not a T.
                return (T)formatter.Deserialize(stream);
            }
        }
    }
}
