using System;
using System.IO;
using System.Text;

namespace FENRIZA.Utilities.Misc
{
   /// <summary>
   /// Conversions between strings, streams, files and byte arrays.
   /// </summary>
   public sealed class ByteArray
   {
      private ByteArray()
      {
      }

      /// <summary>
      /// Returns the ASCII bytes of the given text...
      /// </summary>
      public static byte[] AsByteArray(string text)
      {
         byte[] output = null;
         try
         {
            output = Encoding.ASCII.GetBytes(text);
         }
         catch (Exception e)
         {
            throw new Exception("ByteArray.AsByteArray(string) failed.", e);
         }
         return output;
      }

      /// <summary>
      /// Reads the whole memory stream from its start, then closes it...
      /// </summary>
      public static byte[] AsByteArray(MemoryStream stream)
      {
         byte[] output = null;
         try
         {
            output = new byte[stream.Length];
            stream.Seek(0, SeekOrigin.Begin);
            stream.Read(output, 0, Convert.ToInt32(stream.Length));
            stream.Close();
         }
         catch (Exception e)
         {
            throw new Exception("ByteArray.AsByteArray(MemoryStream) failed.", e);
         }
         return output;
      }

      /// <summary>
      /// Returns the bytes as an ASCII string...
      /// </summary>
      public static string AsString(byte[] bytes)
      {
         string output = string.Empty;
         try
         {
            output = Encoding.ASCII.GetString(bytes);
         }
         catch (Exception e)
         {
            throw new Exception("ByteArray.AsString() failed.", e);
         }
         return output;
      }

      /// <summary>
      /// Wraps the bytes in a memory stream positioned at its start...
      /// </summary>
      public static MemoryStream AsMemoryStream(byte[] bytes)
      {
         MemoryStream output = null;
         try
         {
            output = new MemoryStream();
            output.Write(bytes, 0, bytes.Length);
            output.Seek(0, SeekOrigin.Begin);
         }
         catch (Exception e)
         {
            throw new Exception(string.Format("ByteArray.AsMemoryStream() failed.{0}", e.Message), e);
         }
         return output;
      }

      /// <summary>
      /// Reads all bytes of the given file...
      /// </summary>
      public static byte[] ReadFile(string fileName)
      {
         byte[] output = null;
         try
         {
            output = File.ReadAllBytes(fileName);
         }
         catch (Exception e)
         {
            throw new Exception(string.Format("ByteArray.ReadFile() failed.{0}", e.Message), e);
         }
         return output;
      }

      /// <summary>
      /// Writes the bytes into the given file...
      /// </summary>
      public static bool WriteFile(string fileName, byte[] bytes)
      {
         try
         {
            using (FileStream stream = new FileStream(fileName, FileMode.Create, FileAccess.Write))
            {
               stream.Write(bytes, 0, bytes.Length);
               stream.Close();
            }
         }
         catch (Exception e)
         {
            throw new Exception("ByteArray.WriteFile() failed: [" + fileName + "]", e);
         }
         return true;
      }

      /// <summary>
      /// Reads the whole stream from its start, then closes it...
      /// </summary>
      public static byte[] AsByteArray(Stream stream)
      {
         byte[] output = null;
         try
         {
            output = new byte[stream.Length];
            stream.Seek(0, SeekOrigin.Begin);
            int total = 0;
            while (total < output.Length)
            {
               int read = stream.Read(output, total, output.Length - total);
               if (read == 0)
               {
                  throw new EndOfStreamException();
               }
               total += read;
            }
            stream.Close();
         }
         catch (Exception e)
         {
            throw new Exception("ByteArray.AsByteArray(Stream) failed.", e);
         }
         return output;
      }
   }
}
