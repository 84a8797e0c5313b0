/*
 * Serializable collection of PartyCaseEvent items, held by Party.CaseEvents.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    public class PartyCaseEvents : BaseItemCollection<PartyCaseEvent>
    {
        public PartyCaseEvents() { }
    }
}
