// DataLayers/Shared/Data/CODE/CaseSearchResults/CaseDocketDocuments.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    #region CaseDocketDocuments
    /// <summary>
    /// Collection of CaseDocketDocument; KnownType names the item type for the data contract
    /// serializer.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CaseDocketDocument))]
    public class CaseDocketDocuments : BaseItemCollection<CaseDocketDocument>
    {
        public CaseDocketDocuments()
            : base()
        {

        }
        /// <summary>
        /// Builds the collection from an existing sequence of documents through the base
        /// constructor.
        /// </summary>
        public CaseDocketDocuments(IEnumerable<CaseDocketDocument> dockets) : base(dockets)
        {
        }

    }
    #endregion CaseDocketDocuments
}
