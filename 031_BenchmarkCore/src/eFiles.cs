/*
 * Collection of eFile records, where KnownType lets DataContractSerializer accept eFile items.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core 
{
    [Serializable]
    [CollectionDataContract()]
    [KnownType(typeof(eFile))]
    public class eFiles : BaseItemCollection<eFile>
    {
    }
}
