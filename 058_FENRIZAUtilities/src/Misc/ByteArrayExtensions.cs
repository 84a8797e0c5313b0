using System.IO;

namespace FENRIZA.Utilities.Misc
{
    /// <summary>
    /// The ByteArray conversions as extension methods, as Tiff calls them
    /// (bytes.AsMemoryStream(), stream.AsByteArray()).
    /// </summary>
    public static class ByteArrayExtensions
    {
        public static MemoryStream AsMemoryStream(this byte[] bytes)
        {
            return ByteArray.AsMemoryStream(bytes);
        }

        public static byte[] AsByteArray(this MemoryStream stream)
        {
            return ByteArray.AsByteArray(stream);
        }
    }
}
