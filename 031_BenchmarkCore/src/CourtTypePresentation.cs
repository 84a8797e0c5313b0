/*
 * Holds a set of on/off flags and a header format for each combination of court type and case
 * type. The collection picks the entry that best fits a filing's court and case type, which is the
 * kind of object eFile.Presentation holds.
 */
using System;
using System.Runtime.Serialization;
using System.Linq;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract()]
    public class CourtTypePresentation : BaseItem<CourtTypePresentation>
    {
        [DataMember()]
        public bool Bonds { get; set; }

        [DataMember()]
        public Int32 CaseTypeId { get; set; }
        [DataMember()]
        public bool Charges { get; set; }

        [DataMember()]
        public bool Claimants { get; set; }

        [DataMember()]
        public Int32 CourtTypeId { get; set; }

        [DataMember()]
        public bool Divorce { get; set; }

        [DataMember()]
        public bool Dockets { get; set; }

        [DataMember()]
        public bool Evidence { get; set; }

        [DataMember()]
        public bool Fees { get; set; }

        [DataMember()]
        public bool Transactions { get; set; }

        [DataMember()]
        public bool Foreclosure { get; set; }

        [DataMember()]
        public string General_HeaderFormat { get; set; }

        [DataMember()]
        public bool Parties { get; set; }

        [DataMember()]
        public bool PartyImages { get; set; }

        [DataMember()]
        public bool Petitions { get; set; }

        [DataMember()]
        public bool Registry { get; set; }

        [DataMember()]
        public bool Garnishment { get; set; }

        [DataMember()]
        public bool Tasks { get; set; }

        [DataMember()]
        public bool eFileParcel { get; set; }
    } 

    [Serializable]
    [CollectionDataContract()]
    public class CourtTypePresentations : BaseItemCollection<CourtTypePresentation>
    { 
        /// <summary>
        /// Searches in three passes, each taking the first hit in list order: an exact court and
        /// case type match, then the same court type with any case type, then the first entry of
        /// the whole collection. Example: with entries (1,2), (1,5) and (3,0), asking for (1,5)
        /// gives (1,5), while (1,9) and (4,4) both give (1,2). Returns null only when the
        /// collection is empty.
        /// </summary>
        public CourtTypePresentation GetPresentation(int courtType, int caseType)
        {

            CourtTypePresentation pres = null;

            foreach (var item in this)
            {
                if (item.CourtTypeId == courtType &&
                    item.CaseTypeId == caseType)
                {
                    pres = item;
                    break;
                }
            }

            if (pres == null)
            {
                foreach (var item in this)
                {
                    if (item.CourtTypeId == courtType)
                    {
                        pres = item;
                        break;
                    }
                }
            }

            if (pres != null)
                return pres;

            return this.FirstOrDefault();
        }

    }

}
