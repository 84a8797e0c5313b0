/*
 * Groups court type applications under a description, nesting further groups in SubGroup and
 * holding templates as a list of lists.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [DataContract]
    public class CourtTypeApplicationGroup : BaseItem<CourtTypeApplicationGroup>
    {
        public string Description { get; set; }
        /// <summary>
        /// Starts as an empty collection, so SubGroup is non-null on construction while Templates
        /// stays null until set.
        /// </summary>
        public CourtTypeApplicationGroups SubGroup { get; set; } = new CourtTypeApplicationGroups();
        public int CourtTypeID { get; set; }
        public int CaseTypeID { get; set; }
        public List<List<ApplicationTemplate>> Templates { get; set; }
    }
}
