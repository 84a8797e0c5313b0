/*
 * Defines a charge on a court case for data contract serialization, whose BaseItemID reports
 * CaseChargeId and whose CaseId links it to its case, plus CourtCaseCharges, which serializes a
 * list of charges. Three of its dates each have a display companion that turns the date into text.
 */
namespace Benchmark.Core
{
	#region Using Directives

	using System;
    using System.Runtime.Serialization;

	#endregion

    [Serializable()]
    [DataContract]
    public class CourtCaseCharge : BaseItem<CourtCaseCharge>
    {
        /// <summary>
        /// The setter is empty; set CaseChargeId to change the identity.
        /// </summary>
        public override int BaseItemID { get { return this.CaseChargeId; } set { } }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ArrestDate { get; set; }
        
        /// <summary>
        /// Display properties have no DataMember, so they are recomputed from the date after
        /// deserialization. DateTime.MinValue, an unset date, gives an empty string; any other date
        /// gives month/day/year with the current culture's date separator.
        /// CourtActionTakenDateDisplay and OffenseDateDisplay work the same way.
        /// </summary>
        public string ArrestDateDisplay
        {
            get
            {
                return (ArrestDate == DateTime.MinValue) ? string.Empty : ArrestDate.ToString("MM/dd/yyyy");
            }
        }
        [DataMember(EmitDefaultValue = true)]
        public int CaseChargeId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int CaseId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int ChargeCount { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime CourtActionTakenDate { get; set; }

        public string CourtActionTakenDateDisplay
        {
            get
            {
                return (CourtActionTakenDate == DateTime.MinValue) ? string.Empty : CourtActionTakenDate.ToString("MM/dd/yyyy");
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string CourtActionTakenDescription { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string CourtFinalPlea { get; set; }

        [DataMember]
        public string CurrentPhaseStatuteDescription { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Degree { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Level { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string OBTSNumber { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime OffenseDate { get; set; }

        public string OffenseDateDisplay
        {
            get
            {
                return (OffenseDate == DateTime.MinValue) ? string.Empty : OffenseDate.ToString("MM/dd/yyyy");
            }
        }

        /// <summary>
        /// No DataMember, so the charge is written without its case number and reads back null.
        /// </summary>
        public string CaseNumber { get; set; }
    }

    [Serializable()]
    [CollectionDataContract]
    public class CourtCaseCharges : BaseItemCollection<CourtCaseCharge>
    {
    }
}
