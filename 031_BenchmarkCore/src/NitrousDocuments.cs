/*
 * Typed NitrousDocument collection for DataContract serialization; the second constructor fills it
 * from any sequence through the base class's AddRange.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(NitrousDocument))]
    public class NitrousDocuments : BaseItemCollection<NitrousDocument>
    {
        public NitrousDocuments() : base() { }

        public NitrousDocuments(IEnumerable<NitrousDocument> docs)
        {
            AddRange(docs);
        }
    }
}
