/*
 * Static helpers convert between strings, byte arrays, memory streams, general streams and files.
 * Text conversions use ASCII. Each helper except ReadFully wraps a failure in a plain Exception
 * that names the method and keeps the original as the inner exception.
 */
using System;
using System.Data;
using System.IO;

namespace FENRIZA.AppServices.Utility {

    public sealed class ByteArray {

        /// <summary>
        /// Private, so the class holds only static members and is never instantiated.
        /// </summary>
        private ByteArray() {
        }

        public static byte[] AsByteArray(string text) {
            byte[] b = null;
            try {
                // Characters outside the ASCII range become '?', so non-ASCII text does not
                // round-trip through AsString.
                b = System.Text.Encoding.ASCII.GetBytes(text);
            }
            catch (Exception e) {
                throw (new Exception("ByteArray.AsByteArray(string) failed.", e));
            }
            return b;
        }

        /// <summary>
        /// A variable typed as MemoryStream binds to this overload rather than to
        /// AsByteArray(Stream). This overload copies from position 0 whatever the current position
        /// is, and it closes the stream, so the caller cannot use it afterwards.
        /// </summary>
        public static byte[] AsByteArray(MemoryStream stream) {
            byte[] b = null;
            try {
                b = new byte[stream.Length];
                stream.Seek(0, SeekOrigin.Begin);
                stream.Read(b, 0, Convert.ToInt32(stream.Length));
                stream.Close();
            }
            catch (Exception e) {
                throw (new Exception("ByteArray.AsByteArray(MemoryStream) failed.", e));
            }
            return b;
        }

        public static string AsString(byte[] bytes) {
            string s = string.Empty;
            try {
                // Bytes above 127 decode to '?'.
                s = System.Text.Encoding.ASCII.GetString(bytes);
            }
            catch (Exception e) {
                throw (new Exception("ByteArray.AsString() failed.", e));
            }
            return s;
        }

        public static MemoryStream AsMemoryStream(byte[] bytes) {
            MemoryStream stream = null;
            try {
                // The stream is rewound after writing so that the caller reads from the start. The
                // caller owns and disposes the returned stream.
                stream = new MemoryStream();
                stream.Write(bytes, 0, bytes.Length);
                stream.Seek(0, SeekOrigin.Begin);
            }
            catch (Exception e) {
                throw (new Exception(
                    string.Format("ByteArray.AsMemoryStream() failed.{0}",
                    e.Message), e));
            }
            return stream;
        }

        /// <summary>Reads the entire file into a byte array.</summary>
        public static byte[] ReadFile(string fileName) {
            byte[] contents = null;
            // A missing file returns null rather than throwing; only a failed read of an existing
            // file throws.
            if (File.Exists(fileName)) {
                try	{
                    contents = File.ReadAllBytes(fileName);
                }
                catch(Exception e) {
                    throw (new Exception(
                        string.Format("ByteArray.ReadFile() failed.{0}",
                        e.Message), e));
                }
            }
            return contents;
        }

        /// <summary>Writes the contents of a byte array to a file.</summary>
        public static bool WriteFile(string fileName, byte[] bytes) {
            try {
                File.WriteAllBytes(fileName, bytes);
            }
            catch(Exception e) {
                throw (new Exception(
                    "ByteArray.WriteFile() failed: [" + fileName + "]", e));
            }
            // Returns true or throws; false is never returned.
            return true;
        }


        /// <summary>Reads data from a stream until the end is reached. The
        /// data is returned as a byte array. An IOException is thrown if
        /// any of the underlying IO calls fail.</summary>
        public static byte[] ReadFully(System.IO.Stream input) {
            if (input is System.IO.MemoryStream) {
                // ToArray returns the whole buffer whatever the current position, which matches
                // the rewind done for seekable streams below.
                return ((System.IO.MemoryStream)input).ToArray();
            }
            else {
                // A non-seekable stream is read from its current position.
                if (input.CanSeek) {
                    input.Seek(0, SeekOrigin.Begin);
                }
                // Reads 16 KB at a time until Read returns 0, collecting the data in a
                // MemoryStream whose contents are returned as one array.
                byte[] buffer = new byte[16 * 1024];
                using (System.IO.MemoryStream ms = new System.IO.MemoryStream()) {
                    int read;
                    while ((read = input.Read(buffer, 0, buffer.Length)) > 0) {
                        ms.Write(buffer, 0, read);
                    }
                    return ms.ToArray();
                }
            }
        } // ReadFully

        /// <summary>Reads data from a stream into a byte array. </summary>
        public static byte[] AsByteArray(Stream stream) {
            byte[] b = null;
            try {
                // Unlike the MemoryStream overload, this leaves the stream open, and a seekable
                // stream of any other type is left at its end.
                b = ReadFully(stream);
            }
            catch (Exception e) {
                throw (new Exception("ByteArray.AsByteArray(Stream) failed.", e));
            }
            return b;
        }

    }
} // namespace
