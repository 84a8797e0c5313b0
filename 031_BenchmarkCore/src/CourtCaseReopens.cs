/*
 * Records one reopening or rearrest tied to a case charge, and a collection of such records that
 * also holds the charge itself. Every data member sets EmitDefaultValue to true, so zero ids, null
 * strings and DateTime.MinValue dates are still written rather than dropped. Each date has a
 * read-only Display companion that turns DateTime.MinValue into an empty string and any other
 * value into month/day/year text. These companions are not data members and are recomputed on each
 * read.
 */
using System;
using System.Runtime.Serialization;

// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
using System.Security.Principal;
namespace Benchmark.Core
{
    [Serializable,
        DataContract]
    public class CourtCaseReopen : BaseItem<CourtCaseReopen>
    {
        [DataMember(EmitDefaultValue=true)]
        public int CaseChargeId { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseId { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseRearrestId { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseReopenId { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string RearrestAgencyName { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string RearrestCaseNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime RearrestDate { get; set; }
        public string RearrestDateDisplay
        {
            get
            {
                // DateTime.MinValue stands for no rearrest date, so the display is blank rather
                // than the formatted minimum date.
                if (RearrestDate == DateTime.MinValue)
                {
                    return string.Empty;
                }
                return RearrestDate.ToString("MM/dd/yyyy");
            }
        }
        [DataMember(EmitDefaultValue = true)]
        public string RearrestOBTSNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string RearrestPartyName { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string RearrestReason { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ReopenDateClose { get; set; }
        /// <summary>
        /// An unset close date gives empty text. Any other value is formatted with the fixed
        /// "MM/dd/yyyy" pattern, in which each slash becomes the current culture's date separator.
        /// </summary>
        public string ReopenDateCloseDisplay
        {
            get
            {
                if (ReopenDateClose == DateTime.MinValue)
                {
                    return string.Empty;
                }
                return ReopenDateClose.ToString("MM/dd/yyyy");
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public DateTime ReopenDateOpen { get; set; }
        public string ReopenDateOpenDisplay
        {
            get
            {
                if (ReopenDateOpen == DateTime.MinValue)
                {
                    return string.Empty;
                }
                return ReopenDateOpen.ToString("MM/dd/yyyy");
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public DateTime ReopenDateSentenced { get; set; }
        public string ReopenDateSentencedDisplay
        {
            get
            {
                if (ReopenDateSentenced == DateTime.MinValue)
                {
                    return string.Empty;
                }
                return ReopenDateSentenced.ToString("MM/dd/yyyy");
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string ReopenReason { get; set; }
    }

    [Serializable, CollectionDataContract]
    public class CourtCaseReopens : BaseItemCollection<CourtCaseReopen>
    {
        /// <summary>
        /// Set separately from the items; construction leaves it null.
        /// </summary>
        public CourtCaseCharge Charge { get; set; }
        public CourtCaseReopens()
            : base()
        { }
    }
}
