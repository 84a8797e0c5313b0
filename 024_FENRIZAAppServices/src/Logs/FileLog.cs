/*
 * Appends a line of text to a log file, either at a given path or in a file named after the
 * calling assembly inside the folder set by the LogFile setting.
 */
namespace FENRIZA.AppServices.Logs
{
  using System;
  using System.Reflection;
  using System.IO;

  public sealed class FileLog
  {
    private FileLog()
    {
    }

    public static void WriteEntry(string fileName, string message)
    {
      using (StreamWriter sw = new StreamWriter(fileName, true)) 
      { 
          sw.WriteLine(message);                              
          sw.Close(); 
      } 
    }

    public static void WriteEntry(string message)
    {
      string sSource = Assembly.GetCallingAssembly().FullName;
      // FullName reads "Name, Version=..., ..."; cutting at the first comma keeps the simple name,
      // so the file becomes "Name.log". The folder setting is joined without a separator, so it
      // must end with one.
      sSource = sSource.Substring(0, sSource.IndexOf(","));

      string fileName = sSource + ".log";
      WriteEntry(AppSetting.AsString("LogFile", @"C:\") + fileName, message);
    }

  }
}
