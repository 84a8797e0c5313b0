namespace FENRIZA.Infrastructure.CrossCutting.Logging
{
    /// <summary>
    /// Trace output of the services and repositories. Written from its callers (003 services,
    /// 007 repositories).
    /// </summary>
    public interface ITraceManager
    {
        /// <summary>Writes an error message to the trace.</summary>
        void TraceError(string message);
    }
}
