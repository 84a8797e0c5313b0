using System.IO;

namespace FENRIZA.Shared
{
    /// <summary>Extension methods of the shared library.</summary>
    public static class StreamExtensions
    {
        /// <summary>The whole content of the stream, whatever its position (the stream stays open).</summary>
        public static byte[] AsByteArray(this MemoryStream stream)
        {
            return stream == null ? null : stream.ToArray();
        }
    }
}
