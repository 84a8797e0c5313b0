/*
 * Writes a message to the Windows Application event log under a source named after the entry
 * assembly, or this assembly when there is none, creating that source first if it is missing.
 */
namespace FENRIZA.AppServices.Logs
{
  using System.Diagnostics;
  using System.Reflection;

  public sealed class EventLog
  {
    private EventLog()
    {
    }

    public static void WriteEntry(string message, System.Diagnostics.EventLogEntryType entryType)
    {
      // Create log source
      string sSource = (Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly()).GetName().Name;

      if (!System.Diagnostics.EventLog.SourceExists(sSource))
        System.Diagnostics.EventLog.CreateEventSource(sSource, "Application");

      System.Diagnostics.EventLog.WriteEntry(sSource, message, entryType);
    }

  }
}
