/*
 * Models a court case history entry and a collection of entries that totals their fees. Each entry
 * packs event details into one pipe-separated EventInfo string. The read-only EventId, EventDate
 * and EventDescription properties split it on every read: field 0 is the id, field 1 the date and
 * field 3 the description. Their setters, like the TotalFees setter, discard the value, so these
 * values are always derived from other data.
 */
using System;
using System.Linq;
using System.Runtime.Serialization;


namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    public class CourtCaseHistorys : BaseItemCollection<CourtCaseHistory>
    {
        /// <summary>
        /// Counts the fee once per case: rows are grouped by CaseId and only the first row's Fees
        /// in each group is added. Rows (case 1, 10), (case 1, 10), (case 2, 5) total 15, and an
        /// empty collection gives 0.
        /// </summary>
        [DataMember]
        public decimal TotalFees
        {
            get
            {

                decimal returnValue = 0;
                var fees = this.GroupBy(x => x.CaseId).Select(x => x.First()).ToList();

                foreach (CourtCaseHistory courtCaseHistory in fees)
                {
                    returnValue += courtCaseHistory.Fees;
                }
                return returnValue;
            }
            set
            {

            }
        }
    }

    [Serializable]
    [DataContract]
    public class CourtCaseHistory : BaseItem<CourtCaseHistory>
    {

        #region Properties

        [DataMember]
        public bool ActiveProcess { get; set; }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public string Relation { get; set; }

        [DataMember]
        public string PartyName { get; set; }

        [DataMember]
        public int PartyId { get; set; }

        [DataMember]
        public DateTime CaseOpenDate { get; set; }

        [DataMember]
        public string CaseStatus { get; set; }

        [DataMember]
        public string CourtActionTaken { get; set; }

        [DataMember]
        public string EventDate
        {
            get
            {
                string returnValue = string.Empty;

                if (EventInfo != null && EventInfo.Length > 0)
                {
                    // For an EventInfo such as "12|<date>||Hearing", field 1 holds the date text.
                    // It is parsed with Convert.ToDateTime and shown as short date followed by
                    // short time in the current culture.
                    string[] eventInfoSplit = EventInfo.Split("|".ToCharArray());

                    if (eventInfoSplit[1].Length > 0)
                    {
                        returnValue = string.Format("{0} {1}", Convert.ToDateTime(eventInfoSplit[1]).ToShortDateString(), Convert.ToDateTime(eventInfoSplit[1]).ToShortTimeString());
                    }
                }

                return returnValue;
            }
            set { }

        }

        [DataMember]
        public string EventDescription
        {
            get
            {
                string returnValue = string.Empty;

                if (EventInfo != null && EventInfo.Length > 0)
                {
                    string[] eventInfoSplit = EventInfo.Split("|".ToCharArray());

                    // Reads the fourth field, so EventInfo needs at least four fields; an empty
                    // fourth field yields an empty string.
                    if (eventInfoSplit[3].Length > 0)
                    {
                        returnValue = eventInfoSplit[3];
                    }
                }

                return returnValue;
            }
            set { }

        }

        [DataMember]
        public int EventId
        {
            get
            {
                int returnValue = 0;

                if (EventInfo != null && EventInfo.Length > 0)
                {
                    string[] eventInfoSplit = EventInfo.Split("|".ToCharArray());
                    // A non-positive id in field 0 yields 0, as does a null or empty EventInfo.
                    if (Convert.ToInt32(eventInfoSplit[0]) > 0)
                    {
                        returnValue = Convert.ToInt32(eventInfoSplit[0]);
                    }
                }

                return returnValue;
            }
            set { }

        }

        [DataMember]
        public string EventInfo { get; set; }

        [DataMember]
        public string ExecuteStatusCode { get; set; }

        [DataMember]
        public decimal Fees { get; set; }

        [DataMember]
        public string ProcessActionTypeDescription { get; set; }

        [DataMember]
        public string StatuteLongDescription { get; set; }


        #endregion Properties 
    }
}
