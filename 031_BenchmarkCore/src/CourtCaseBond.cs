/*
 * Holds one court case bond record as a flat set of public properties and defines a collection
 * type of such records, both set up for .NET data contract serialization. Every property is a data
 * member with EmitDefaultValue = true, so zeros, false, null strings and unset dates are written
 * out rather than omitted. The file holds no logic: nothing ties the amount fields to one another
 * or validates them, so callers must keep any such relationship themselves.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Carries both [Serializable] and [DataContract]; under the data contract serializer only
	/// members marked [DataMember] are serialized, so a new property without that attribute is
	/// silently dropped from the output.
	/// </summary>
	[Serializable]
	[DataContract]
	public class CourtCaseBond : BaseItem<CourtCaseBond>
	{
		/// <summary>
		/// EmitDefaultValue = true matches the attribute's default; an unset ID therefore appears
		/// in output as 0 rather than being missing.
		/// </summary>
		[DataMember(EmitDefaultValue = true)]
		public int CaseBondID { get; set; }
		/// <summary>
		/// With no Name or Order set, each element is named after its property and ordered
		/// alphabetically, so renaming a property changes the serialized form that consumers read.
		/// </summary>
		[DataMember(EmitDefaultValue = true)]
		public int CaseID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string CaseCharge { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int CaseChargeID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int CaseProcessActionID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string BondType { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int BondTypeID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string BookingNumber { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string BondNumber { get; set; }
		/// <summary>
		/// The bond amounts are decimals defaulting to 0m; none is computed from the others here,
		/// so for example BondAmountAvailable is not derived from BondAmountPaid and
		/// BondAmountReleased.
		/// </summary>
		[DataMember(EmitDefaultValue = true)]
		public decimal BondAmount { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public decimal BondAmountPaid { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public decimal BondAmountAvailable { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public decimal BondAmountReleased { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public decimal BondAmountRealized { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string BondStatus { get; set; }
		/// <summary>
		/// The flags default to false and are always emitted, so an unset flag cannot be told apart
		/// from an explicit false.
		/// </summary>
		[DataMember(EmitDefaultValue = true)]
		public bool Blanket { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int InsurancePartyID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int DepositorPartyID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DepositorName { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DepositorAddress1 { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DepositorAddress2 { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DepositorCity { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DepositorState { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DepositorZip { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DepositorCountry { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int DefendantPartyID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DefendantName { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DefendantAddress1 { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DefendantAddress2 { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DefendantCity { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DefendantState { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DefendantZip { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string DefendantCountry { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int AssignedToPartyID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string AssignedToName { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string AssignedToAddress1 { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string AssignedToAddress2 { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string AssignedToCity { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string AssignedToState { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string AssignedToZip { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string AssignedToCountry { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int PostCaseDocketID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public bool CanReleaseEstreated { get; set; }
		/// <summary>
		/// DateTime is a value type, so a date that was never set serializes as DateTime.MinValue
		/// instead of being absent or null.
		/// </summary>
		[DataMember(EmitDefaultValue = true)]
		public DateTime BondHearingDate { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public DateTime DateIssued { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public DateTime PostDate { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int PostByUserID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int PostTransactionID { get; set; }
		/// <summary>
		/// Unlike the other numeric identifiers this one is a long, so it can hold values above the
		/// int range.
		/// </summary>
		[DataMember(EmitDefaultValue = true)]
		public long HoldFeeReceiptNumber { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int MasterGLID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public DateTime ForfeitDate { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int ForfeitByUserID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int ForfeitTransactionID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public DateTime FinalJudgementSentDate { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int FinalJudgementSentByUserID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public DateTime ReleasedDate { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int ReleaseByUserID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int CheckID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string Comment { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public bool NonCase { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int IssuedBondTransactionID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public decimal BondAmountMotioned { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string OriginalCaseNumber { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string OriginalCharge { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int CreateByUserID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public DateTime CreateDate { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int ModifyByUserID { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public DateTime ModifyDate { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int CaseEventID { get; set; }

		/// <summary>
		/// Sets no properties, so strings start as null and numbers as zero; the data contract
		/// serializer does not run constructors on deserialization, so initialization placed here
		/// would not reach deserialized objects.
		/// </summary>
		public CourtCaseBond() :
			base() { }
    }

	/// <summary>
	/// [CollectionDataContract] serializes the type as a sequence of CourtCaseBond items; any data
	/// members added to the collection type itself would not be written.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class CourtCaseBonds : BaseItemCollection<CourtCaseBond>
	{
		/// <summary>
		/// Adds no state of its own and relies entirely on the base collection's constructor.
		/// </summary>
		public CourtCaseBonds() :
			base() { }
	}
}
