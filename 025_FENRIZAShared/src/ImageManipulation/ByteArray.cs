using System;
using System.Text;
using System.IO;

namespace FENRIZA.Shared.ImageManipulation
{
    /// <summary>
    /// Static conversions only. Each wraps any failure in a plain Exception that names the method
    /// and keeps the cause as the inner exception.
    /// </summary>
    public sealed class ByteArray
    {
        private ByteArray()
        { }

        /// <summary>
        /// Convert a string to a byte[]
        /// </summary>
        public static byte[] AsByteArray(string text)
        {
            byte[] bytes = null;
            try
            {
                // ASCII encoding turns every character above 127 into '?', so non-ASCII text does
                // not round-trip.
                bytes = Encoding.ASCII.GetBytes(text);
            }
            catch (Exception ex)
            {
                throw new Exception("ByteArray.AsByteArray(string) failed.", ex);
            }
            return bytes;
        }

        /// <summary>
        /// Convert a MemoryStream to a byte[]
        /// </summary>
        public static byte[] AsByteArray(MemoryStream stream)
        {
            byte[] bytes = null;
            try
            {
                // Reads from position 0 whatever the current position, then closes the stream, so
                // the caller cannot use it afterwards.
                bytes = new byte[stream.Length];
                stream.Seek(0, SeekOrigin.Begin);
                // Assumes a single Read fills the buffer, which holds for MemoryStream.
                stream.Read(bytes, 0, Convert.ToInt32(stream.Length));
                stream.Close();
            }
            catch (Exception ex)
            {
                throw new Exception("ByteArray.AsByteArray(MemoryStream) failed.", ex);
            }
            return bytes;
        }

        /// <summary>
        /// Convert byte[] into a string
        /// </summary>
        public static string AsString(byte[] bytes)
        {
            string text = string.Empty;
            try
            {
                text = Encoding.ASCII.GetString(bytes);
            }
            catch (Exception ex)
            {
                throw new Exception("ByteArray.AsString() failed.", ex);
            }
            return text;
        }

        /// <summary>
        /// Convert byte[] into a MemoryStream
        /// </summary>
        public static MemoryStream AsMemoryStream(byte[] bytes)
        {
            MemoryStream stream = null;
            try
            {
                stream = new MemoryStream();
                // The position is rewound to 0 so the caller can read the stream straight away.
                stream.Write(bytes, 0, bytes.Length);
                stream.Seek(0, SeekOrigin.Begin);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("ByteArray.AsMemoryStream() failed.{0}", ex.Message), ex);
            }
            return stream;
        }

        /// <summary>
        /// Read in a file and return its byte[] contents
        /// </summary>
        public static byte[] ReadFile(string fileName)
        {
            byte[] bytes = null;
            try
            {
                bytes = File.ReadAllBytes(fileName);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("ByteArray.ReadFile() failed.{0}", ex.Message), ex);
            }
            return bytes;
        }

        /// <summary>
        /// Write out a file using byte[]
        /// </summary>
        public static bool WriteFile(string fileName, byte[] bytes)
        {
            try
            {
                // FileMode.Create overwrites an existing file. True is always returned on success,
                // because a failure throws instead.
                using (FileStream stream = new FileStream(fileName, FileMode.Create, FileAccess.Write))
                {
                    stream.Write(bytes, 0, bytes.Length);
                    stream.Close();
                }
            }
            catch (Exception ex)
            {
                throw new Exception("ByteArray.WriteFile() failed: [" + fileName + "]", ex);
            }
            return true;
        }

        /// <summary>
        /// Return a byte array from a stream
        /// </summary>
        public static byte[] AsByteArray(Stream stream)
        {
            byte[] bytes = null;
            try
            {
                // Needs a seekable stream with a known Length. Read is called until the array is
                // full, as a stream may return fewer bytes than asked for.
                bytes = new byte[stream.Length];
                stream.Seek(0, SeekOrigin.Begin);
                int total = 0;
                while (total < bytes.Length)
                {
                    int read = stream.Read(bytes, total, bytes.Length - total);
                    if (read == 0)
                    {
                        throw new EndOfStreamException();
                    }
                    total += read;
                }
                stream.Close();
            }
            catch (Exception ex)
            {
                throw new Exception("ByteArray.AsByteArray(Stream) failed.", ex);
            }
            return bytes;
        }
    }
}
