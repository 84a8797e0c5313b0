using System;
using System.Runtime.Serialization;
using Benchmark.Common;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing EventAudit collection.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public class EventAudits : BaseItemCollection<EventAudit>
    {
    }
}
