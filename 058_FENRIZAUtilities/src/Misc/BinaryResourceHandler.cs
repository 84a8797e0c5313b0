using System;
using System.Configuration;
using System.IO;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;
using System.Web;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using FENRIZA.Shared;

namespace FENRIZA.Utilities.Misc
{
   /// <summary>
   /// This class is used to work the the opening & rendering of PDF files from the file server
   /// so that they render nicely and can be viewed directly in the browser window.
   /// 
   /// It was modified to support DratarelExcise as well as BenchMark to the degree possible
   /// We also have 'BenchDratarelExcise' for those applications that work with both Dratarel &
   /// Excise and BenchMark..
   /// 
   /// Besides PDFs it also writes Wave (WAV) and other audio files.
   /// </summary>
   [Obsolete("This is to be used only for Dratarel.")]
   public class BinaryResourceHandler : IHttpHandler
   {
      #region - members, properties, constructors -

      /// <summary>
      /// Constant values used in retrieving the calling assembly name...
      /// </summary>
      private const string cBenchMark = "BenchMark";
      private const string cDratarelExcise = "DratarelExcise";
      private const string cBenchDratarelExcise = "BenchDratarelExcise"; // <-- We should use this as a way to support both DratarelExcise & Benchmark

      /// <summary>
      /// Holds on to a temp instance of the connection string...
      /// </summary>
      private string actualConnectionstring;

      /// <summary>
      /// Whether or not this handler can be reused...
      /// </summary>
      public bool IsReusable
      {
         get { return true; }
      }

      #endregion

      #region - methods -
      /// <summary>
      /// Logging hook that can be called in ProcessRequest; it currently writes nothing.
      /// </summary>
      public void LogPDFText(string sType, string Text)
      {
      }

      /// <summary>
      /// Only lets through table and column names made of letters, digits, underscores,
      /// dots and brackets, so that they can be placed into a SQL statement.
      /// </summary>
      private static string SafeSqlIdentifier(string name)
      {
         if (name == null || !Regex.IsMatch(name, @"^[A-Za-z0-9_\.\[\]]+$"))
         {
            throw new ArgumentException("Improper parameter format");
         }
         return name;
      }

      /// <summary>
      /// return to the requestor the specified file...
      /// </summary>
      public void ProcessRequest(HttpContext context)
      {
         bool IsIEBrowser = true;
         string sContentType = string.Empty;

         string Browser = "";
         if (!string.IsNullOrEmpty(context.Request.QueryString["Browser"]))
         {
            Browser = context.Request.QueryString["Browser"].ToLower();
         }

         // We need to check if the ContentType is set to an Audio Format, if that's the case, and
         // the browser isn't IE based, then we cannot HOT Patch the software (i.e. add binary support
         // to IIS) therefore we cannot proceed with the ContentType, or the forceful sending of of
         // the type to the Response.ContentType....otherwise, call the original ProcessRequest
         // and everything should work just fine...
         if (!string.IsNullOrEmpty(context.Request.QueryString["ContentType"]))
         {
            sContentType = context.Request.QueryString["ContentType"].ToLower().Trim();
         }

         bool IsAudio = false;
         if (sContentType == "wav" || sContentType.StartsWith("mp"))
         {
            IsAudio = true;
         }
         if (IsAudio == true && Browser != "ie" && Browser.Contains("explorer")==false)
         {
            IsIEBrowser = false;
         }

         // If we are not working with audio and not IE --> call the original, if
         // we either have Audio input, or aren't working with IE call the new Audio
         // stuf;
         if (IsIEBrowser == true)
         {
            ProcessRequestOriginal(context);
         }
         else
         {
            ProcessRequestNonIEAudio(context);
         }
      }

      /// <summary>
      /// Used exclusively for non-IE search...
      /// </summary>
      public void ProcessRequestNonIEAudio(HttpContext context)
      {

         string connectionstring = context.Request.QueryString["DbConnectionString"];
         connectionstring = ConfigurationManager.ConnectionStrings[connectionstring].ConnectionString;
         string fieldname = context.Request.QueryString["ImageFieldName"];
         string idfield = context.Request.QueryString["ImageIdName"];
         string tablename = context.Request.QueryString["ImageTable"];

         string ImageId = context.Request.QueryString["ImageId"];

         byte[] imgBytes = null;
         using (SqlConnection conn = new SqlConnection(connectionstring))
         {
            // SqlCommand used to get the image itself...
            SqlCommand cmd = new SqlCommand("SELECT " + SafeSqlIdentifier(fieldname) + " FROM " + SafeSqlIdentifier(tablename) + " WHERE " + SafeSqlIdentifier(idfield) + " = @recordId", conn);
            cmd.Parameters.Add("@recordId", SqlDbType.Int);
            cmd.Parameters["@recordId"].Value = ImageId;

            conn.Open();

            imgBytes = (byte[])cmd.ExecuteScalar();
         }

         context.Response.ContentType = "audio/mp3";
         context.Response.AddHeader("Content-Range", "bytes " + imgBytes.Length.ToString());
         context.Response.BinaryWrite(imgBytes);
      }

      /// <summary>
      /// Return the name of the assembly that we're being called from...
      /// </summary>
      private static string GetCallingAssemblyName()
      {
         string output = cBenchMark; // Default the output to BenchMark...
         try
         {
            string location = Assembly.GetExecutingAssembly().CodeBase;
            if (location == null)
            {
               location = "";
            }
            location = location.ToLower();


            if (location.Contains("dratarel") | location.Contains("excise"))
            {
               output = cDratarelExcise;
            }
         }
         catch
         {
         }

         output = output.Trim();

         if (output == string.Empty)
         {
            output = cBenchMark;
         }

         return output;
      }

      /// <summary>
      /// return to the requestor the specified file...
      /// </summary>
      public void ProcessRequestOriginal(HttpContext context)
      {
         // There are the following possible incoming parameters; we cannot have both table & file name,
         // one or the other is valid...
         // 
         //     Path         : location of the file, NO Table
         //     DbConnectionString: connection string for referencing the pdf document in the table...
         //     ContentType  : specifies the Content Description for the family of file we're working with
         //            
         // We support the secure encrypted QueryString, or the original string transition stuff....
         // 
         if (string.IsNullOrEmpty(context.Request.QueryString["s"]) && context.Request.QueryString["ContentType"] == null)
         {
            throw new ArgumentException("Improper parameter format");
         }

         context.Response.Buffer = true;

         string path = string.Empty;
         string contentType = "";
         int imageId = 0;
         string imageIdName = "";
         string imageTable = "";
         string imageFieldName = "";
         string connectionstring = "";

         // Figure out, who is calling this puppy - BenchMark, DratarelExcise, or BenchDratarelExcise....
         string callingAssemblyName = GetCallingAssemblyName();

         // Attempt to resolve the encrypted querystring, first....
         // Get the Output filename, etc (supports encrypted QueryString & the original crap...
         if (!string.IsNullOrEmpty(context.Request.QueryString["s"]))
         {
            SecureQueryString s = null;
            if (callingAssemblyName == cDratarelExcise || callingAssemblyName == cBenchDratarelExcise)
            {
               s = new SecureQueryString(context.Request.QueryString["s"], DateTime.Now);

            }
            if (callingAssemblyName == cBenchMark)
            {
               s = new SecureQueryString(context.Request.QueryString["s"], DateTime.Now);
            }

            // Get the Path Key out of the Encrypted String...
            if (!string.IsNullOrEmpty(s["Path"]))
            {
               path = s["Path"];
            }


            if (!string.IsNullOrEmpty(s["ContentType"]))
            {
               contentType = s["ContentType"];
            }

            // Only supporting single pdf download, and the ability to download them from
            // The database as well...
            int.TryParse(s["ImageId"], out imageId);

            if (!string.IsNullOrEmpty(s["ImageIdName"]))
            {
               imageIdName = s["ImageIdName"];
            }
            if (!string.IsNullOrEmpty(s["ImageTable"]))
            {
               imageTable = s["ImageTable"];
            }

            if (!string.IsNullOrEmpty(s["ImageFieldName"]))
            {
               imageFieldName = s["ImageFieldName"];
            }

            if (!string.IsNullOrEmpty(s["DbConnectionString"]))
            {
               connectionstring = s["DbConnectionString"];
            }
         }

         // Resolve the non-secure querystring sturf....
         // A plain Path is not signed, so it must stay inside the application's folder: a relative
         // one resolves against that folder, and one that leads outside it is refused.
         if (!string.IsNullOrEmpty(context.Request.QueryString["Path"]))
         {
            string appFolder = Path.GetFullPath(context.Request.PhysicalApplicationPath).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;
            path = Path.GetFullPath(Path.Combine(appFolder, context.Request.QueryString["Path"]));
            if (!path.StartsWith(appFolder, StringComparison.OrdinalIgnoreCase))
            {
               throw new ArgumentException("Improper parameter format");
            }
         }

         if (!string.IsNullOrEmpty(context.Request.QueryString["ContentType"]))
         {
            contentType = context.Request.QueryString["ContentType"];
         }

         // Only supporting single pdf download, and the ability to download them from
         // The database as well...
         if (context.Request.QueryString["ImageId"] != null)
         {
            int.TryParse(context.Request.QueryString["ImageId"], out imageId);
         }

         if (!string.IsNullOrEmpty(context.Request.QueryString["ImageIdName"]))
         {
            imageIdName = context.Request.QueryString["ImageIdName"];
         }
         if (!string.IsNullOrEmpty(context.Request.QueryString["ImageTable"]))
         {
            imageTable = context.Request.QueryString["ImageTable"];
         }

         if (!string.IsNullOrEmpty(context.Request.QueryString["ImageFieldName"]))
         {
            imageFieldName = context.Request.QueryString["ImageFieldName"];
         }

         if (!string.IsNullOrEmpty(context.Request.QueryString["DbConnectionString"]))
         {
            connectionstring = context.Request.QueryString["DbConnectionString"];
         }

         bool BlobStorage = false;
         if (imageId > 0 && imageIdName.Length > 0 && imageTable.Length > 0 && connectionstring.Length > 0)
         {
            BlobStorage = true;
         }

         // If we have a physical path, do not instruct to use BLOB Storage
         // even if given the info to do so..
         if (path.Length > 0)
         {
            BlobStorage = false;
         }

         // Establish the correct Content Type to send to the browser
         // Defaults is PDF but we have now support for WAV files to play
         // inline in the browser window.
         string ct = "application/pdf";
         if (contentType.ToLower() == "wav")
         {
            ct = "audio/x-wav";
         }
         else if (contentType.ToLower() == "wma")
         {
            ct = "audio/x-ms-wma";
         }
         else if (contentType.ToLower() == "mp3")
         {
            ct = "audio/x-mp3";
         }




         if (BlobStorage == false)
         {
            // Try and get the connectionstring, if we can, store it.....
            if (ConfigurationManager.ConnectionStrings[connectionstring] != null)
            {
               connectionstring = ConfigurationManager.ConnectionStrings[connectionstring].ConnectionString;
            }
            actualConnectionstring = connectionstring;

            context.Response.Clear();
            context.Response.ClearHeaders();
            context.Response.ClearContent();
            context.Response.Buffer = true;
            context.Response.CacheControl = "public";

            long start = 0;
            long end = 0;
            // Now serve the file
            if (context.Request.Headers["Range"] != null)
            {
               System.IO.FileInfo fi = new System.IO.FileInfo(path);
               long TotalLength = fi.Length;
               long NextLength = 0;

               context.Response.Buffer = false;

               string range = context.Request.Headers["Range"];
               range = range.Substring(range.LastIndexOf("=") + 1);

               string[] ranges;
               byte[] chunkbuf;

               if (range.Contains(",") == false)
               {
                  context.Response.AddHeader("Content-Type", ct);

                  context.Response.AddHeader("content-disposition", "filename=Request-" + imageId.ToString() + ".pdf\"");
                  context.Response.AddHeader("ETag", "\"061d0762d5cc71:985\"");

                  context.Response.StatusCode = 206;
                  context.Response.StatusDescription = "Partial Content";

                  ranges = range.Split(new char[] { '-' });
                  long.TryParse(ranges[0], out start);

                  if (ranges.GetUpperBound(0) >= 1 && ranges[1] != "")
                  {
                     long.TryParse(ranges[1], out end);
                  }
                  else
                  {
                     end = TotalLength - 1;
                  }

                  if (end >= TotalLength)
                  {
                     end = TotalLength - 1;
                  }

                  context.Response.StatusCode = 206;
                  context.Response.StatusDescription = "Partial Content";
                  context.Response.AddHeader("Content-Range", "bytes " + start.ToString() + "-" + end.ToString() + "/" + TotalLength.ToString());

                  NextLength = end - start + 1;

                  // sends the bytes...
                  chunkbuf = new byte[NextLength];

                  System.IO.FileStream fs = new System.IO.FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                  fs.Seek(start, SeekOrigin.Begin);
                  fs.Read(chunkbuf, 0, Convert.ToInt32(NextLength));
                  fs.Close();
                  fs.Dispose();

                  context.Response.BinaryWrite(chunkbuf);
               }
               else
               {
                  string sfBndy = "axiawebboundary";

                  context.Response.AddHeader("Content-type", "multipart/byteranges; boundary=" + sfBndy);
                  context.Response.AddHeader("ETag", "\"061d0762d5cc71:985\"");

                  context.Response.StatusCode = 206;
                  context.Response.StatusDescription = "Partial Content";

                  List<string[]> lRanges = new List<string[]>();

                  foreach (string rng in range.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries))
                  {
                     // Each subsequent range is a seperate boundary in the returned file...
                     lRanges.Add(rng.Split(new string[] { "-" }, StringSplitOptions.RemoveEmptyEntries));
                  }

                  foreach (string[] ranger in lRanges.ToArray())
                  {
                     context.Response.Write("--" + sfBndy + "\n");
                     context.Response.Write("Content-type: " + ct + "\n");

                     start = long.Parse(ranger[0]);
                     end = long.Parse(ranger[1]);

                     if (end >= TotalLength)
                     {
                        end = TotalLength - 1;
                     }

                     context.Response.Write("Content-range: bytes " + ranger[0] + "-" + end.ToString() + "/" + TotalLength.ToString() + "\n\n");

                     NextLength = end - start + 1;
                     LogPDFText("Range", " Range: " + ranger[0] + "-" + end.ToString() + "/" + TotalLength.ToString() + " Discovered was " + start.ToString() + "-" + end.ToString() + " chunksize: " + NextLength.ToString());

                     // Buffer the info, and lets keep the front end servers in the loop...
                     try
                     {
                        LogPDFText("BTRANS", "Transfer to chunkbuf (" + (NextLength + 1).ToString() + " von start: " + start.ToString() + " mit size " + NextLength.ToString());
                        chunkbuf = new byte[NextLength];

                        System.IO.FileStream fs = new System.IO.FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                        fs.Seek(start, SeekOrigin.Begin);
                        fs.Read(chunkbuf, 0, Convert.ToInt32(NextLength));
                        fs.Close();
                        fs.Dispose();

                        context.Response.BinaryWrite(chunkbuf);
                        context.Response.Write("\n");

                        context.Response.Flush();
                     }
                     catch (Exception outE)
                     {
                        LogPDFText("ERR", outE.ToString());
                     }
                  }

                  context.Response.Write("--" + sfBndy + "--\n\n");
                  context.Response.Flush();

               }
               // We're returning to the requestor 
               return;
            } // END: // Now serve the file

            // Required for the PDF rendering.  We need to pass the file over as a Byte[] array, otherwise it doesn't
            // render, which is an issue with IE and Adobe!
            if (File.Exists(path))
            {
               FileInfo fi = new FileInfo(path);

               FileStream sourceFile = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);

               Byte[] bData = new Byte[sourceFile.Length];
               sourceFile.Read(bData, 0, bData.Length);
               sourceFile.Close();
               sourceFile.Dispose();

               context.Response.Clear();
               context.Response.Buffer = true;
               context.Response.ContentType = ct;
               context.Response.AddHeader("Accept-Ranges", "bytes");
               context.Response.AddHeader("Accept-Header", bData.Length.ToString());
               context.Response.AddHeader("ETag", "\"061d0762d5cc71:985\"");
               context.Response.AddHeader("Content-Length", bData.Length.ToString());
               context.Response.AddHeader("Content-Disposition", "inline; filename=\"" + fi.Name + "\"");

               int chunkSize = 32768;
               int index = 0;

               context.Response.Flush();
               while (index < bData.Length)
               {
                  int end2 = chunkSize;
                  if ((end2 + index) >= bData.Length)
                  {
                     end2 = bData.Length - index;
                  }
                  context.Response.OutputStream.Write(bData, index, end2);
                  index += end2;
                  context.Response.OutputStream.Flush();
               }

               try
               {
                  context.Response.End();
               }
               catch
               {
               }
            }
         }
         else
         {
            // If we're using Blob stuff, then it must be opened in memory....

            // Try and get the connectionstring,
            connectionstring = ConfigurationManager.ConnectionStrings[connectionstring].ConnectionString;
            actualConnectionstring = connectionstring;
            int chunkSizeCheck = 1024 * 10;
            using (SqlConnection conn = new SqlConnection(connectionstring))
            {
               // SqlCommand used to get the length of the image (we use this to determine whether or not to file or stream the image)...
               SqlCommand cmd = new SqlCommand("SELECT ISNULL(DataLength(" + SafeSqlIdentifier(imageFieldName) + "),'0') FROM " + SafeSqlIdentifier(imageTable) + " (nolock) WHERE " + SafeSqlIdentifier(imageIdName) + " = @recordId", conn);
               SqlCommand cmd2 = new SqlCommand("SELECT " + SafeSqlIdentifier(imageFieldName) + " FROM " + SafeSqlIdentifier(imageTable) + " (nolock) WHERE " + SafeSqlIdentifier(imageIdName) + " = @recordId", conn);
               cmd2.Parameters.Add("@recordId", SqlDbType.Int);
               cmd2.Parameters["@recordId"].Value = imageId;

               cmd.Parameters.Add("@recordId", SqlDbType.Int);
               cmd.Parameters["@recordId"].Value = imageId;

               conn.Open();

               Int64 dataLength = Convert.ToInt64(cmd.ExecuteScalar());

               SqlDataReader reader = cmd2.ExecuteReader(CommandBehavior.SequentialAccess);
               long PositionStored = 0;
               if (reader.Read())
               {
                  context.Response.Clear();
                  context.Response.ClearHeaders();
                  context.Response.ClearContent();
                  context.Response.Buffer = true;
                  context.Response.CacheControl = "public";

                  long StartByte = 0;
                  long LastPosition = 0;

                  // Now serve the file
                  if (context.Request.Headers["Range"] != null)
                  {
                     context.Response.Buffer = false;

                     string range = context.Request.Headers["Range"];
                     range = range.Substring(range.LastIndexOf("=") + 1);

                     if (range.Contains(",") == false)
                     {
                        context.Response.AddHeader("Content-Type", ct);
                        context.Response.AddHeader("content-disposition", "filename=Request-" + imageId.ToString() + ".pdf\"");
                        context.Response.AddHeader("ETag", "\"061d0762d5cc71:985\"");

                        context.Response.StatusCode = 206;
                        context.Response.StatusDescription = "Partial Content";

                        string[] ranges = range.Split(new char[] { '-' });
                        long.TryParse(ranges[0], out StartByte);

                        if (ranges.GetUpperBound(0) >= 1 && ranges[1] != "")
                        {
                           long.TryParse(ranges[1], out LastPosition);
                        }
                        else
                        {
                           LastPosition = dataLength - 1;
                        }

                        if (LastPosition >= dataLength)
                        {
                           LastPosition = dataLength - 1;
                        }

                        context.Response.StatusCode = 206;
                        context.Response.StatusDescription = "Partial Content";
                        context.Response.AddHeader("Content-Range", "bytes " + StartByte.ToString() + "-" + LastPosition.ToString() + "/" + dataLength.ToString());

                        chunkSizeCheck = Convert.ToInt32(LastPosition - StartByte + 1);
                        // sends the bytes...
                        Byte[] bufferchunk2 = new System.Byte[chunkSizeCheck];

                        if (StartByte < PositionStored)
                        {
                           reader.Close();
                           reader = cmd2.ExecuteReader(CommandBehavior.SequentialAccess);
                           reader.Read();
                        }
                        reader.GetBytes(0, StartByte, bufferchunk2, 0, chunkSizeCheck);
                        PositionStored = StartByte + chunkSizeCheck;
                        context.Response.BinaryWrite(bufferchunk2);
                     } // Do we have a single range downloading...
                     else
                     {
                        string sfBndy = "axiawebboundary";

                        context.Response.AddHeader("Content-type", "multipart/byteranges; boundary=" + sfBndy);
                        context.Response.AddHeader("ETag", "\"061d0762d5cc71:985\"");

                        context.Response.StatusCode = 206;
                        context.Response.StatusDescription = "Partial Content";

                        List<string[]> lRanges = new List<string[]>();

                        foreach (string rng in range.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries))
                        {
                           // Each subsequent range is a seperate boundary in the returned file...
                           lRanges.Add(rng.Split(new string[] { "-" }, StringSplitOptions.RemoveEmptyEntries));
                        }

                        foreach (string[] ranger in lRanges.ToArray())
                        {
                           context.Response.Write("--" + sfBndy + "\n");
                           context.Response.Write("Content-type: " + ct + "\n");

                           StartByte = long.Parse(ranger[0]);
                           LastPosition = long.Parse(ranger[1]);

                           if (LastPosition >= dataLength)
                           {
                              LastPosition = dataLength - 1;
                           }

                           context.Response.Write("Content-range: bytes " + ranger[0] + "-" + LastPosition.ToString() + "/" + dataLength.ToString() + "\n\n");

                           chunkSizeCheck = Convert.ToInt32(LastPosition - StartByte + 1);

                           try
                           {
                              // sends the bytes...
                              Byte[] bufferchunk = new System.Byte[chunkSizeCheck];
                              if (StartByte < PositionStored)
                              {
                                 reader.Close();
                                 reader = cmd2.ExecuteReader(CommandBehavior.SequentialAccess);
                                 reader.Read();
                              }
                              reader.GetBytes(0, StartByte, bufferchunk, 0, Convert.ToInt32(chunkSizeCheck));
                              PositionStored = StartByte + chunkSizeCheck;
                              context.Response.BinaryWrite(bufferchunk);
                              context.Response.Write("\n");

                              context.Response.Flush();
                           }
                           catch (Exception outE)
                           {
                           }
                        }

                        context.Response.Write("--" + sfBndy + "--\n\n");
                        context.Response.Flush();

                     }
                  }
                  else
                  {
                     context.Response.BufferOutput = false;
                     context.Response.AddHeader("Content-Length", dataLength.ToString());
                     context.Response.ContentType = ct;
                     context.Response.AddHeader("Content-Disposition", "inline; filename=\"" + imageId.ToString() + ".pdf" + "\"");
                     context.Response.AddHeader("Accept-Ranges", "bytes");
                     context.Response.AddHeader("ETag", "\"061d0762d5cc71:985\"");

                     context.Response.Flush();

                     // performs the buffer out of the blob field....
                     Byte[] buffer = new System.Byte[chunkSizeCheck];
                     long startIndex2 = 0;
                     long retCount = 0;
                     while ((retCount = reader.GetBytes(0, startIndex2, buffer, 0, chunkSizeCheck)) == chunkSizeCheck)
                     {
                        context.Response.BinaryWrite(buffer);
                        context.Response.Flush();
                        startIndex2 += chunkSizeCheck;
                     }

                     chunkSizeCheck = Convert.ToInt32(retCount);
                     byte[] buffer2 = new byte[chunkSizeCheck];
                     Array.Copy(buffer, 0, buffer2, 0, retCount);
                     context.Response.BinaryWrite(buffer2);
                  }
                  context.Response.Flush();
                  try
                  {
                     context.Response.End();
                  }
                  catch
                  {
                  }
               }
            }
         }
      }
      #endregion
   }
}
