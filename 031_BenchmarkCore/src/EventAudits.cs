using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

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
