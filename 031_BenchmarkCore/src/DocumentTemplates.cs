// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplates.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// Collection of DocumentTemplate; KnownType names the item type for the data contract
    /// serializer.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(DocumentTemplate))]
    public class DocumentTemplates : BaseItemCollection<DocumentTemplate>
    {
        public DocumentTemplates()
            : base()
        {
        }
        /// <summary>
        /// Seeds the collection from an existing sequence of templates through the base
        /// constructor.
        /// </summary>
        public DocumentTemplates(IEnumerable<DocumentTemplate> list)
            : base(list)
        {
        }
    }
}
