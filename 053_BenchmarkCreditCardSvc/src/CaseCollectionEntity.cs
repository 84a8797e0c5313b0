using System.Collections.Generic;
using System.Runtime.Serialization;

namespace BenchmarkCreditCardSvc
{
    /// <summary>
    /// Business entity class for Case collection
    /// </summary>
    [DataContract]
    public class CaseCollectionEntity
    {
        /// <summary>
        /// Constructor for case collection class
        /// </summary>
        public CaseCollectionEntity()
        {
            // HashSet uses reference equality for CaseDetailEntity, so two cases with the same
            // CaseNumber are both kept.
            CaseDetails = new HashSet<CaseDetailEntity>();
        }

        /// <summary>
        /// Case collection list.
        /// </summary>
        [DataMember]
        public ICollection<CaseDetailEntity> CaseDetails { get; set; }
    }
}
