namespace FENRIZA.Infrastructure.CrossCutting.Logging
{
    /// <summary>
    /// Trace output of the services and repositories. Used by the 003 services and the
    /// 007 repositories.
    /// </summary>
    public interface ITraceManager
    {
        /// <summary>Writes an error message to the trace.</summary>
        void TraceError(string message);
    }
}
