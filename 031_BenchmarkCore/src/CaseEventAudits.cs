using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing CaseEventAudit collection.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public class CaseEventAudits : BaseItemCollection<CaseEventAudit>
    {
    }
}
