using System;

namespace FENRIZA.AppServices.Timer
{
    /// <summary>
    /// Times a run from the moment it is created. ThreadQueue.Run compares ExecutionTime with its
    /// maxExecutionTime argument, so both are in milliseconds.
    /// </summary>
    public class Stopwatch
    {
        private readonly System.Diagnostics.Stopwatch _watch = System.Diagnostics.Stopwatch.StartNew();

        /// <summary>
        /// Milliseconds since this Stopwatch was created.
        /// </summary>
        public long ExecutionTime
        {
            get { return _watch.ElapsedMilliseconds; }
        }
    }
}
