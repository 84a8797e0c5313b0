using System;
using System.Diagnostics;

namespace FENRIZA.Infrastructure.CrossCutting.Logging
{
    /// <summary>
    /// ITraceManager over a System.Diagnostics TraceSource (default name "FENRIZA"); its
    /// listeners come from the system.diagnostics section of the host's config file.
    /// </summary>
    public sealed class TraceManager : ITraceManager
    {
        private readonly TraceSource _source;

        public TraceManager() : this("FENRIZA") { }

        public TraceManager(string traceSourceName)
        {
            if (string.IsNullOrWhiteSpace(traceSourceName))
                throw new ArgumentNullException("traceSourceName");
            _source = new TraceSource(traceSourceName, SourceLevels.All);
        }

        public void TraceError(string message)
        {
            if (string.IsNullOrEmpty(message))
                return;
            _source.TraceEvent(TraceEventType.Error, 0, message);
            _source.Flush();
        }
    }
}
