using System;
using System.IO;

namespace FENRIZA.AppServices.Utility {
    public class Files {

        private Files() {}

        /// <summary>Reads the contents of a file into a single string and
        /// returns it.</summary>
        public static string ReadFile(string fileName) {
            string contents = string.Empty;
            try {
                // StreamReader honours a byte order mark and otherwise reads as UTF-8.
                using (StreamReader reader = new StreamReader(fileName)) {
                    contents = reader.ReadToEnd();
                    reader.Close();
                }
            }
            catch (Exception e) {
                throw (new Exception("Files.ReadFile() failed.", e));
            }
            return contents;
        }

        /// <summary>Gets a StreamReader supplied by the user and opens a file to
        /// read text.</summary>
        public static StreamReader GetFileReader(string fileName) {
            try {
                // The caller must dispose the returned reader.
                return new StreamReader(fileName);
            }
            catch (Exception e) {
                throw (new Exception("Files.ReadFile() failed.", e));
            }
        }

        /// <summary>Writes the contents of a string to a file.</summary>
        public static bool WriteFile(string fileName, string contents) {
            try {
                using (StreamWriter sw = new StreamWriter(fileName)) {
                    // WriteLine adds a line terminator after contents. The file is overwritten and
                    // written as UTF-8 without a byte order mark.
                    sw.WriteLine(contents);
                    sw.Close();
                }
            }
            catch (Exception e) {
                throw (new Exception("Files.WriteFile() failed.", e));
            }
            return true;
        }
    }
} // namespace
