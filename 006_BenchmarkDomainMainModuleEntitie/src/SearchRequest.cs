using System;
using System.Runtime.Serialization;

namespace Benchmark.Domain.MainModule.Entities
{
    /// <summary>
    /// A case search: the argument, what it is (case number, name, citation or booking number)
    /// and the limits (court types, open/closed date ranges, party types shown). Used by
    /// 002 SearchManagementService, the 003 services and 004 ISearchRepository.
    /// </summary>
    [DataContract]
    public class SearchRequest
    {
        [DataContract(Name = "eSearchType")]
        public enum eSearchType
        {
            [EnumMember] CaseNumber,
            [EnumMember] Name,
            [EnumMember] CitationNumber,
            [EnumMember] BookingNumber
        }

        [DataMember] public string Argument { get; set; }
        [DataMember] public eSearchType SearchType { get; set; }
        [DataMember] public int[] CourtTypes { get; set; }
        [DataMember] public DateTime OpenDateFrom { get; set; }
        [DataMember] public DateTime OpenDateTo { get; set; }
        [DataMember] public DateTime ClosedDateFrom { get; set; }
        [DataMember] public DateTime ClosedDateTo { get; set; }
        [DataMember] public bool AllPartyTypes { get; set; }
        [DataMember] public bool ShowAttorneys { get; set; }
        [DataMember] public bool ShowJudges { get; set; }
        [DataMember] public bool ShowPlaintiffs { get; set; }
        [DataMember] public bool ShowDefendants { get; set; }
    }

    /// <summary>
    /// The answer to a SearchRequest: the argument as given and as searched, the search type,
    /// the time taken and the cases found.
    /// </summary>
    [DataContract]
    public class SearchResponse
    {
        [DataMember] public string SearchArgumentOriginal { get; set; }
        [DataMember] public string SearchArgument { get; set; }
        [DataMember] public SearchRequest.eSearchType SearchType { get; set; }
        [DataMember] public long SearchTimeMs { get; set; }
        [DataMember] public SearchView[] Cases { get; set; }
    }
}
