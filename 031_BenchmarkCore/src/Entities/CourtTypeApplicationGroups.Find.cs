/*
 * Looks up a court-type application group and returns a copy with new template lists, so callers
 * can change the result without altering the stored collection.
 */
using System;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    public partial class CourtTypeApplicationGroups : BaseItemCollection<CourtTypeApplicationGroup>
    {
        /// <summary>
        /// Searches only second-level groups, and the first court match wins. For example, Find(3,
        /// 7) takes the first subgroup with CourtTypeID 3, then returns that subgroup's child with
        /// CaseTypeID 7. Find(3, 0) returns the subgroup itself. A null court type gives null.
        /// </summary>
        public CourtTypeApplicationGroup Find(int? courtTypeID, int? caseTypeID)
        {
            if (!courtTypeID.HasValue) return null;
            foreach (var group in this.SelectMany(g => g.SubGroup))
            {
                if (group.CourtTypeID == courtTypeID.Value)
                {
                    if (caseTypeID.HasValue == true && caseTypeID.Value > 0)
                    {
                        // When no case type matches, FirstOrDefault yields null and null is
                        // returned.
                        var match = group.SubGroup.FirstOrDefault(g => g.CaseTypeID == caseTypeID.Value);
                        return match == null ? null : Clone(match);
                    }
                    else
                    {
                        return Clone(group);
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Copies both IDs and rebuilds both list levels with cloned templates. SubGroup is not
        /// copied.
        /// </summary>
        public CourtTypeApplicationGroup Clone(CourtTypeApplicationGroup group)
        {
            return new CourtTypeApplicationGroup
            {
                CourtTypeID = group.CourtTypeID,
                CaseTypeID = group.CaseTypeID,
                Templates = 
                    group.Templates.ConvertAll(t => t.ConvertAll(tt => tt.CloneTemplate()))
            };
        }
    }
}
