/*
 * Typed LogEntry collection; KnownType lets DataContractSerializer resolve LogEntry elements when
 * reading it.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(LogEntry))]
    public class LogEntries : BaseItemCollection<LogEntry>
    {
        public LogEntries() : base() { }
    }
}
