/*
 * Describes a party role on a court case, such as whether the role files or responds, needs an
 * attorney, is required, or may be added from the web. Also defines a collection of these roles
 * that can start empty or be filled from an existing sequence.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core {
    [DataContract, Serializable]
    public class CourtCasePartyType : BaseItem<CourtCasePartyType> {
        [DataMember]
        public bool AllowAttorney { get; set; }

        [DataMember]
        public string CasePartyType { get; set; }

        [DataMember]
        public int CasePartyTypeId { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public bool FilingParty { get; set; }

        [DataMember]
        public bool Required { get; set; }

        [DataMember]
        public bool RespondingParty { get; set; }

        [DataMember]
        public int SpecialUseCode { get; set; }

        [DataMember]
        public bool AllowWebAdd { get; set; }
    }

    /// <summary>
    /// KnownType names CourtCasePartyType to the data-contract serializer as a type the
    /// collection's items may have.
    /// </summary>
    [CollectionDataContract, Serializable]
    [KnownType(typeof(CourtCasePartyType))]
    public class CourtCasePartyTypes : BaseItemCollection<CourtCasePartyType> {
        /// <summary>
        /// Creates an empty collection; data-contract deserialization needs a parameterless
        /// constructor for collection types.
        /// </summary>
        public CourtCasePartyTypes() {
            
        }

        /// <summary>
        /// Copies the given party types in enumeration order through the base collection's
        /// AddRange.
        /// </summary>
        public CourtCasePartyTypes(IEnumerable<CourtCasePartyType> partyTypes) {
            base.AddRange(partyTypes);
        }
    }
}
