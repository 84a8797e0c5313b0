/*
 * Serializable collection of CaseRegistryGarnishment items with a Type label. Under
 * CollectionDataContract only the items are serialized, so the data contract serializer does not
 * carry Type.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [CollectionDataContract]
    [KnownType(typeof(CaseRegistryGarnishment))]
    public class CaseRegistryGarnishments : BaseItemCollection<CaseRegistryGarnishment>
    {
        public string Type { get; set; }

        public CaseRegistryGarnishments(IEnumerable<CaseRegistryGarnishment> registries) : base(registries) { }

        public CaseRegistryGarnishments() { }
    }
}
