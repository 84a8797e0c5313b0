/*
 * One case search row, and a set of rows filled from core search or event results through
 * AutoMapper.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using System.Web;
using Benchmark.Core;
using AutoMapper;

namespace BenchmarkWeb.Models
{
    [Serializable()]
    [DataContract]
    public class SearchResult
    {
        public SearchResult()
        {

        }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public string CaseNumber { get; set;}

        [DataMember]
        public string CaseStatus { get; set; }

        [DataMember]
        public string DisplayDOB { get; set;}

        [DataMember]
        public string DisplayName { get; set; }

        /// <summary>
        /// The hash is the CaseId, but Equals is not overridden. So the set still compares
        /// references, and two separate rows with the same CaseId are both kept.
        /// </summary>
        public override int GetHashCode()
        {
            return this.CaseId;
        }
    }

    /// <summary>
    /// A HashSet with index access, a lookup by case id, and sort settings.
    /// </summary>
    [Serializable()]
    [CollectionDataContract]
    public class SearchResults : HashSet<SearchResult>, ISerializable
    {
        /// <summary>
        /// Needed for ISerializable; it hands the stored state to HashSet's own deserialization.
        /// </summary>
        public SearchResults (SerializationInfo info, StreamingContext context) : base(info, context)
        {

        }    

        public SearchResults():base()
        {

        }

        /// <summary>
        /// ElementAt walks the set from the start on each call. Index order is the set's
        /// enumeration order, not a sort order.
        /// </summary>
        public SearchResult this[int i]
        {
            get
            {
                return this.ElementAt(i);
            }
        }

        /// <summary>
        /// A linear scan on CaseId, since set lookup would need an equal instance.
        /// </summary>
        public bool Contains(int caseId)
        {
            return this.Any(x => x.CaseId == caseId);
        }

        [DataMember]
        public int SortColumn { get; set; }

        [DataMember]
        public string SortOrder { get; set; }


        /// <summary>
        /// Same-named properties are copied from each CaseSearchResult. The set is cleared first,
        /// so the call replaces any earlier contents.
        /// </summary>
        public void Create(Benchmark.Core.CaseSearchResults results)
        {
            // A local configuration leaves AutoMapper's global configuration untouched.
            var mapper = new MapperConfiguration(x =>
            {
                x.CreateMap<CaseSearchResult, SearchResult>();
            }).CreateMapper();

            this.Clear();

            foreach (var item in mapper.Map<Benchmark.Core.CaseSearchResults, HashSet<SearchResult>>(results))
            {
                this.Add(item);
            }
        }
        internal void Create(Benchmark.Core.EventCases cases)
        {
            // Keeps the first event per CaseId. Three events for cases 5, 5 and 9 yield two rows,
            // because the set alone would not merge them.
            IEnumerable<EventCase> dedupCases = cases.GroupBy(x => x.CaseId)
                .Select(x => x.First());
    
            var mapper = new MapperConfiguration(x =>
            {
                // Party name becomes the display name. Status and date of birth are set blank
                // because events do not supply them.
                x.CreateMap<EventCase, SearchResult>()
                .ForMember(y => y.DisplayName, y => y.MapFrom(z => z.PartyName))
                .ForMember(y => y.CaseStatus, y => y.MapFrom(z => ""))
                .ForMember(y => y.DisplayDOB, y => y.MapFrom(z => ""));
            }).CreateMapper();

            this.Clear();
            foreach (var item in mapper.Map<IEnumerable<EventCase>, HashSet<SearchResult>>(dedupCases))
            {
                this.Add(item);
            }
        }
    }
}
