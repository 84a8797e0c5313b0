/*
 * Flat data contract for a statute record with no behavior. Every member is an auto-property
 * marked [DataMember], so DataContractSerializer reads and writes it exactly as assigned. Nothing
 * in the class checks that related values agree, such as minimum and maximum amounts. Unset
 * members keep their defaults: 0, false, null or DateTime.MinValue.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[DataContract]
	public class Statute : Benchmark.Core.BaseItem<Statute>
	{
		[DataMember] public int StatuteID { get; set; }
        [DataMember] public string UserDefinedCode { get; set; }
        [DataMember] public string StatuteNumber { get; set; }
        [DataMember] public string StatuteShortDescription { get; set; }
        [DataMember] public string StatuteLongDescription { get; set; }
        [DataMember] public bool Active { get; set; }
        [DataMember] public string ChargeLevel { get; set; }
        [DataMember] public string ChargeDegree { get; set; }
        [DataMember] public string GeneralOffenseCharacter { get; set; }
        [DataMember] public string Chapter { get; set; }
        [DataMember] public string Section { get; set; }
        [DataMember] public string Subsection { get; set; }
        [DataMember] public string OffenseActivity { get; set; }
        [DataMember] public string ChargeCode { get; set; }
        [DataMember] public string ViolationCode { get; set; }
        [DataMember] public bool StateStatute { get; set; }
        [DataMember] public bool CitationRequired { get; set; }
        [DataMember] public int TemplateID { get; set; }
        [DataMember] public int DefaultCourtTypeID { get; set; }
        /// <summary>
        /// The minimum and maximum fine amounts are stored independently, and nothing keeps
        /// MinFineAmount at or below MaxFineAmount. Decimal keeps currency values exact rather than
        /// binary-rounded.
        /// </summary>
        [DataMember] public decimal MinFineAmount { get; set; }
        [DataMember] public decimal MaxFineAmount { get; set; }
        [DataMember] public decimal DiscretionaryFineAmount { get; set; }
        /// <summary>
        /// The court cost bounds follow the same rule: no check links MinCourtCost to MaxCourtCost.
        /// </summary>
        [DataMember] public decimal MinCourtCost { get; set; }
        [DataMember] public decimal MaxCourtCost { get; set; }
        [DataMember] public decimal ServiceFee { get; set; }
        [DataMember] public string ProratedFineBasedOn { get; set; }
        /// <summary>
        /// Both prorated-fine members are free text; no parsing or calculation happens in this
        /// class.
        /// </summary>
        [DataMember] public string ProratedFineString { get; set; }
        [DataMember] public int FineRequirementType { get; set; }
        [DataMember] public bool AllowSchool { get; set; }
        [DataMember] public decimal SchoolFineDiscount { get; set; }
        [DataMember] public int CourtCostFeeID { get; set; }
        /// <summary>
        /// An int rather than a bool, so it can carry values other than 0 and 1; the class assigns
        /// those values no meaning.
        /// </summary>
        [DataMember] public int CaseEventRequired { get; set; }
        [DataMember] public bool SendToTCATS { get; set; }
        [DataMember] public string ViolationGroup { get; set; }
        [DataMember] public int CreateByUserID { get; set; }
        /// <summary>
        /// Holds whatever was assigned, unlike LogEntry.CreateDate, which always reports the
        /// current time.
        /// </summary>
        [DataMember] public DateTime CreateDate { get; set; }
        [DataMember] public int ModifyByUserID { get; set; }
        [DataMember] public DateTime ModifyDate { get; set; }
        [DataMember] public string AllowedOffenseActivity { get; set; }
        [DataMember] public string AllowedDrugType { get; set; }
        [DataMember] public string OrdinanceNumber { get; set; }
        [DataMember] public string StateCode { get; set; }
        [DataMember] public string ComplaintVerbiage { get; set; }
        [DataMember] public int MinAgeRequired { get; set; }
        [DataMember] public int DefaultCaseTypeID { get; set; }
        [DataMember] public decimal MinBondAmount { get; set; }
        [DataMember] public string DefaultBondReleaseOptions { get; set; }
        [DataMember] public string FDLECode { get; set; }
        /// <summary>
        /// Confinement lengths are strings, so comparing or summing them needs parsing first.
        /// </summary>
        [DataMember] public string MinConfinementLength { get; set; }
        [DataMember] public string MaxConfinementLength { get; set; }
        [DataMember] public bool DrugRelated { get; set; }
        [DataMember] public bool WeaponsRelated { get; set; }
        [DataMember] public int FTAStatuteID { get; set; }
        [DataMember] public decimal FTABondAmount { get; set; }
        /// <summary>
        /// A member added to this class needs [DataMember] as well, or DataContractSerializer will
        /// leave it out.
        /// </summary>
        [DataMember] public bool ExcludeFromBCCS { get; set; }
    }
}
