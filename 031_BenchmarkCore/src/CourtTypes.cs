/*
 * Describes a court type's case number and case style formats, its party count defaults and limits
 * and its other settings, and a list of court types that can report their ids or find an entry by
 * id. Both lookups walk the list in its enumeration order.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
using System.Security.Principal;
namespace Benchmark.Core
{
    [Serializable, DataContract]
    public class CourtCaseCourtType : BaseItem<CourtCaseCourtType>
    {
        [DataMember]
        public string CaseNumberFormat { get; set; }

        [DataMember]
        public string CaseStyleFormat { get; set; }

        [DataMember]
        public string CourtType { get; set; }

        [DataMember]
        public string CourtTypeDescription { get; set; }

        [DataMember]
        public int CourtTypeId { get; set; }

        [DataMember]
        public int DefaultDefendantCount { get; set; }

        [DataMember]
        public int DefaultPlaintiffCount { get; set; }

        [DataMember]
        public int DefaultPlaintiffPartyId { get; set; }

        [DataMember]
        public int MaxDefendantCount { get; set; }

        [DataMember]
        public int MaxPlaintiffCount { get; set; }

        [DataMember]
        public bool UseBranch { get; set; }

        [DataMember]
        public bool UseDefendantExtension { get; set; }

        [DataMember]
        public string Category { get; set; }

        public int DocumentTemplateId { get; set; }

        [DataMember]
        public int RightPermission { get; set; }

        [DataMember]
        public bool AllowEFile { get; set; }
    }

    [Serializable, CollectionDataContract]
    public class CourtCaseCourtTypes : BaseItemCollection<CourtCaseCourtType>
    {
        public CourtCaseCourtTypes()
            : base()
        {
        }

        public CourtCaseCourtTypes(IEnumerable<CourtCaseCourtType> list)
            : this()
        {
            this.AddRange(list);
        }
        public string[] Ids
        {
            get
            {
                // Builds one decimal string per entry, duplicates included, and an empty list
                // gives an empty array; for example, ids 5, 7 and 9 give "5", "7" and "9".
                List<string> l = new List<string>();
                foreach (CourtCaseCourtType ct in this)
                {
                    l.Add(ct.CourtTypeId.ToString());
                }
                return l.ToArray();
            }
        }

        /// <summary>
        /// A linear scan that returns the zero-based position of the first entry whose CourtTypeId
        /// equals p, or -1 when none matches; searching for 7 in ids 5, 7 and 9 moves i to 0 and
        /// then 1, and returns 1.
        /// </summary>
        public int IndexOf(int p)
        {
            int i = -1;
            foreach (CourtCaseCourtType ct in this)
            {
                i++;
                if (ct.CourtTypeId == p)
                {
                    return i;
                }
            }
            return -1;
        }
    }
}
