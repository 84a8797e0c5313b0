/*
 * Holds one criminal charge on a court case as a flat record: identifiers, arrest data, three
 * parallel copies of the charge (Initial, Prosecutor and Court), sentencing terms, license and
 * impoundment details, and audit stamps. Almost every member is a plain auto-property that stores
 * whatever a caller assigns and is exposed to data-contract serialization. The only logic is in
 * ChargeStatus and StatuteDescription, which read ChargePhase and return the status or statute
 * description from the matching copy. Nothing keeps codes, descriptions or the paired term fields
 * consistent with each other; callers fill and read them directly.
 */
using System;
using System.ComponentModel.DataAnnotations;  // For metadata classes
using System.Runtime.Serialization;
using ElvaRo;
// using PTGCSLib.DataLayer; (declared nowhere in the suite)

namespace Benchmark.Core {
    /// <summary>
    /// Two serialization models apply. With [DataContract], DataContractSerializer writes only the
    /// [DataMember] properties. With [Serializable], field-based formatters write every instance
    /// field, which here means the auto-property backing fields. ChargeStatus and
    /// StatuteDescription have no backing field, so field-based formatters never store them.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CourtCaseChargeInfo : BaseItem<CourtCaseChargeInfo> {
        /// <summary>
        /// Every data member uses EmitDefaultValue = true, which is also the serializer's default.
        /// Zero, null, false and DateTime.MinValue are written out rather than omitted. No
        /// DataMember sets Name, so each property name is also its wire name. Renaming a property
        /// changes the contract and breaks existing serialized data and clients.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int CaseChargeID { get; set; }
        /// <summary>
        /// An int key that has not been assigned reads as 0. Nothing in this class tells an unset
        /// link apart from a real ID of 0.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int CaseID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SAOCaseNumber { get; set; }
        /// <summary>
        /// DateTime properties are non-nullable. An unset date holds DateTime.MinValue and is
        /// serialized as that value. Callers must treat MinValue as "no date"; a null check will
        /// not catch it.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public DateTime OffenseDate { get; set; }
        /// <summary>
        /// This property is computed on every read, so a serialized payload carries whatever the
        /// phase-selected status is at that moment. Example: ChargePhase "P" and
        /// ProsecutorChargeStatus "X" give "X". If ChargePhase later becomes "C", the same object
        /// returns CourtChargeStatus instead.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string ChargeStatus {
            get {
                // The match is exact and case-sensitive. A lowercase "p", or a value with padding
                // such as "P ", falls to the default branch. A null ChargePhase also reaches the
                // default branch rather than throwing.
                switch (ChargePhase) {
                    case "I": return InitialChargeStatus;
                    case "P": return ProsecutorChargeStatus;
                    case "C": return CourtChargeStatus;
                    // Any phase other than the three codes yields an empty string, never null.
                    // Callers cannot tell an unknown phase from a phase whose status is empty.
                    default: return string.Empty;
                }
            }
            // DataContractSerializer needs a set accessor on every [DataMember] property, so this
            // one exists but discards its value. A deserialized ChargeStatus is thrown away. After
            // deserialization the property again reflects the ChargePhase and the phase-specific
            // fields that were read in.
            set { }
        }
        /// <summary>
        /// This uses the same phase-to-field mapping as ChargeStatus. If a phase code is added or
        /// changed, both switches must change together, or the two properties will report different
        /// phases.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string StatuteDescription {
            get {
                switch (ChargePhase) {
                    case "I": return InitialStatuteDescription;
                    case "P": return ProsecutorStatuteDescription;
                    case "C": return CourtStatuteDescription;
                    default: return string.Empty;
                }
            }
            // This is an empty setter for the same reason as ChargeStatus: the serializer needs
            // it, and assigned values are ignored.
            set { }
        }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ArrestDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int ArrestingAgencyID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ArrestingAgency { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ArrestingCaseNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string OBTSNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CitationID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int StatuteID { get; set; }
        /// <summary>
        /// ChargePhase is the only input to the two computed properties. Only "I", "P" and "C"
        /// select a phase group. Assigning any other value, or leaving it null, makes ChargeStatus
        /// and StatuteDescription return an empty string.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string ChargePhase { get; set; }
        /// <summary>
        /// Money values use decimal, so amounts keep exact cents. An unset amount is 0m and is
        /// serialized as 0.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal SetBondAmount { get; set; }
        /// <summary>
        /// Members starting with Initial form one phase group. Those starting with Prosecutor and
        /// Court repeat mostly the same fields. ChargeStatus and StatuteDescription read only the
        /// status and statute description of each group; the other fields are never consulted by
        /// this class.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int InitialSequenceNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int InitialStatuteID { get; set; }
        /// <summary>
        /// ChargeStatus returns this value when ChargePhase is "I".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeStatus { get; set; }
        /// <summary>
        /// Codes and their Description strings are separate, independent properties. Changing a
        /// code does not update its description, so a caller that edits one must set the other too.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeStatusDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialDrugType { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeWeapons { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialDrugTypeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeWeaponsDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeRange { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeRangeDescription { get; set; }
        /// <summary>
        /// The amount is a bare decimal. It has a meaning only together with InitialChargeUnit, and
        /// no conversion or validation between the two takes place here.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal InitialChargeAmount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeUnit { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeUnitDescription { get; set; }
        /// <summary>
        /// StatuteDescription returns this value when ChargePhase is "I".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string InitialStatuteDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialStatuteNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeLevel { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeLevelDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeDegree { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialChargeDegreeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialGeneralOffenseCharacter { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialGeneralOffenseCharacterDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialOffenseActivity { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string InitialOffenseActivityDescription { get; set; }
        /// <summary>
        /// This starts the Prosecutor phase group. Besides the shared charge fields, it adds
        /// filing, final decision and deferment data that the other groups lack.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int ProsecutorSequenceNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int ProsecutorStatuteID { get; set; }
        /// <summary>
        /// ChargeStatus returns this value when ChargePhase is "P".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeStatus { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeStatusDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorDrugType { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorDrugTypeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeWeapons { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeWeaponsDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeRange { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeRangeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal ProsecutorChargeAmount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeUnit { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeUnitDescription { get; set; }
        /// <summary>
        /// ProsecutorFileDate, ProsecutorFinalDecisionDate and ProsecutorDefermentDate all default
        /// to DateTime.MinValue until assigned.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public DateTime ProsecutorFileDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ProsecutorFinalDecisionDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorFinalAction { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorFinalActionDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorDefermentType { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ProsecutorDefermentDate { get; set; }
        /// <summary>
        /// StatuteDescription returns this value when ChargePhase is "P".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorStatuteDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorStatuteNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeLevel { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeDegree { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeLevelDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorChargeDegreeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorGeneralOffenseCharacter { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorGeneralOffenseCharacterDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorOffenseActivity { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProsecutorOffenseActivityDescription { get; set; }
        /// <summary>
        /// This starts the Court phase group. Its members are declared in a different order from
        /// the other groups. That does not affect the contract, because members without an Order
        /// value are serialized alphabetically by name, after any base-class members.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int CourtSequenceNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CourtStatuteID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtStatuteNumber { get; set; }
        /// <summary>
        /// ChargeStatus returns this value when ChargePhase is "C".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeStatus { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtDrugType { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeWeapons { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeRange { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeStatusDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtDrugTypeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeWeaponsDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeRangeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal CourtChargeAmount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeUnit { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeUnitDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime CourtDecisionDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtActionTaken { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtActionTakenDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtFinalPlea { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtFinalPleaDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime CourtFinalPleaEnteredDate { get; set; }
        /// <summary>
        /// StatuteDescription returns this value when ChargePhase is "C".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string CourtStatuteDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeLevel { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeDegree { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtGeneralOffenseCharacter { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtOffenseActivity { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeLevelDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtChargeDegreeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtGeneralOffenseCharacterDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtOffenseActivityDescription { get; set; }
        /// <summary>
        /// ReOpenDate and ReOpenedChargeClosedDate are independent dates. No ordering between them
        /// is enforced, and either may stay at DateTime.MinValue.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public DateTime ReOpenDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ReOpenReason { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ReOpenedChargeClosedDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime AppealDate { get; set; }
        /// <summary>
        /// These are integer links to party-name records; 0 when unset.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int ArrestPartyNameID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int DispositionPartyNameID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime SentenceImposedDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime SentenceEffectiveDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int JudgeID { get; set; }

        /// <summary>
        /// JurisdictionRetained is an int, not a bool, so any integer value is accepted. The class
        /// attaches no meaning to particular values.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int JurisdictionRetained { get; set; }
        /// <summary>
        /// SentenceStatus is a numeric code. Its text lives separately in
        /// SentenceStatusDescription, and the class does not derive one from the other.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int SentenceStatus { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SentenceStatusCaseNumber { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int SentenceStatusChargeCount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SentenceNotes { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CourtDocketNumber { get; set; }
        /// <summary>
        /// The Min and Max confinement codes pair with their Description properties declared
        /// further down. Neither is validated or looked up here.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string MinConfinementCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string MaxConfinementCode { get; set; }
        /// <summary>
        /// Durations are stored as separate decimal year, month and day parts and are never
        /// normalized. For example, 0 years, 18 months is kept as 18 months rather than converted
        /// to 1 year and 6 months.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal MinConfinementYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal MinConfinementMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal MinConfinementDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal MaxConfinementYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal MaxConfinementMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal MaxConfinementDays { get; set; }
        /// <summary>
        /// Each decimal duration triple has an OBTS-prefixed int triple beside it. No code copies
        /// or converts between them, so assigning 1.5 to MinConfinementYears leaves
        /// OBTSMinConfinementYears unchanged. Callers must fill both sets themselves.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int OBTSMinConfinementYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSMinConfinementMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSMinConfinementDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSMaxConfinementYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSMaxConfinementMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSMaxConfinementDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ConfinementTypeCode { get; set; }
        /// <summary>
        /// Suspended confinement follows the same pattern as minimum and maximum confinement: a
        /// decimal triple plus an independent OBTS int triple.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal SuspendConfinementYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal SuspendConfinementMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal SuspendConfinementDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSSuspendConfinementYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSSuspendConfinementMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSSuspendConfinementDays { get; set; }
        /// <summary>
        /// CreditTimeServedCode pairs with CreditTimeServedCodeDescription further down, which is
        /// also unsynchronized.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string CreditTimeServedCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal CreditTimeServedYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal CreditTimeServedMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal CreditTimeServedDays { get; set; }
        /// <summary>
        /// Here the OBTS counterpart is a single hours count rather than a year-month-day triple.
        /// Any mapping from the decimal triple to hours is left to callers.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int OBTSCreditTimeServedHours { get; set; }
        /// <summary>
        /// ProbationTypeCode and ProbationLengthCode each have their own Description property later
        /// in the class.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string ProbationTypeCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProbationLengthCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal ProbationLengthYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal ProbationLengthMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal ProbationLengthDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSProbationLengthYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSProbationLengthMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSProbationLengthDays { get; set; }
        /// <summary>
        /// Community control repeats the decimal-plus-OBTS duration pattern. Its length code,
        /// CommunityControlLengthCode, is declared separately near the end of the class.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal CommunityControlYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal CommunityControlMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal CommunityControlDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSCommunityControlYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSCommunityControlMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSCommunityControlDays { get; set; }
        /// <summary>
        /// DLActionCode pairs with DLActionCodeDescription later in the class.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string DLActionCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string LicenseSuspendedCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal LicenseSuspendedYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal LicenseSuspendedMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal LicenseSuspendedDays { get; set; }
        /// <summary>
        /// Being a bool, an unassigned LicenseReceivedByCourt reads and serializes as false. That
        /// is indistinguishable from an explicit false.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool LicenseReceivedByCourt { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSLicenseSuspendedYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSLicenseSuspendedMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSLicenseSuspendedDays { get; set; }
        /// <summary>
        /// FineAmount, CourtCostAmount and RestitutionAmount are independent decimals. No total is
        /// computed from them here.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal FineAmount { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public decimal CourtCostAmount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal RestitutionAmount { get; set; }
        /// <summary>
        /// There are exactly five numbered sentence provision slots, stored as separate strings. A
        /// sixth provision has no place unless a new member is added, which would also change the
        /// data contract.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string SentenceProvision1 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SentenceProvision2 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SentenceProvision3 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SentenceProvision4 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SentenceProvision5 { get; set; }
        /// <summary>
        /// There are exactly seven numbered special provision slots. They are unrelated in code to
        /// the single SpecialProvisions string declared later.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string SpecialSentenceProvision1 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SpecialSentenceProvision2 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SpecialSentenceProvision3 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SpecialSentenceProvision4 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SpecialSentenceProvision5 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SpecialSentenceProvision6 { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SpecialSentenceProvision7 { get; set; }
        /// <summary>
        /// The drug trafficking term uses the same decimal triple and independent OBTS int triple
        /// as the other durations.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal DrugTraffickingTermYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal DrugTraffickingTermMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal DrugTraffickingTermDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSDrugTraffickingTermYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSDrugTraffickingTermMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSDrugTraffickingTermDays { get; set; }
        /// <summary>
        /// CostOfSupervisionRate is a decimal. No unit or period for the rate is expressed in this
        /// class.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal CostOfSupervisionRate { get; set; }
        /// <summary>
        /// CountyOfSupervision is stored as an int key, 0 when unset.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int CountyOfSupervision { get; set; }

        /// <summary>
        /// This is a whole number of hours; fractional hours cannot be stored.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int CommunityServiceHours { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int RestitutionID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int PlaintiffAttorneyID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int DefendantAttorneyID { get; set; }
        /// <summary>
        /// TrialType and TrialTypeDescription are another unsynchronized code and text pair.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string TrialType { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string TrialTypeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string VerdictTypeCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string AppearanceTypeCode { get; set; }
        /// <summary>
        /// DLRestrictedCode and LicenseRestrictedCode are two separate strings. Only
        /// LicenseRestrictedCode has a matching Description property.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string DLRestrictedCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string LicenseRestrictedCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal LicenseRestrictedYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal LicenseRestrictedMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal LicenseRestrictedDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSLicenseRestrictedYears { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSLicenseRestrictedMonths { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int OBTSLicenseRestrictedDays { get; set; }
        /// <summary>
        /// FailureTermDays and FailureTermCreditTimeServed are plain ints with no range checks.
        /// Negative values are accepted as assigned.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int FailureTermDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int FailureTermCreditTimeServed { get; set; }
        /// <summary>
        /// As with every bool here, unset means false, and false is always serialized.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool GuidelinesWaived { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool DLReExam { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool IsDocketed { get; set; }
        /// <summary>
        /// DocketSentencingChangesOnly and IsDocketed are independent flags. The class does not
        /// require one to imply the other.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool DocketSentencingChangesOnly { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int CaseProcessActionID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int SentencingJudgeID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string Commitment { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string FollowedBy { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool JudicialWarning { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool AlternativeCourtSanction { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool NonJudicial { get; set; }
        /// <summary>
        /// The impoundment fields describe one vehicle per charge. A second vehicle would need new
        /// members.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string ImpoundmentVIN { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ImpoundmentNoticeDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ImpoundmentPlateNumber { get; set; }
        /// <summary>
        /// The vehicle year is an int, 0 when unset.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int ImpoundmentVehicleYear { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ImpoundmentVehicleMake { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ImpoundmentVehicleModel { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ImpoundmentVehicleColor { get; set; }
        /// <summary>
        /// ImpoundmentOwnerID and ImpoundmentLienHolderID are integer links, 0 when unset.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int ImpoundmentDays { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int ImpoundmentOwnerID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int ImpoundmentLienHolderID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime VerdictDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool IDISchool { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool ChildRestraintSchool { get; set; }
        /// <summary>
        /// Audit fields are ordinary settable properties. Nothing here stamps CreateDate or
        /// ModifyDate automatically, so whoever saves the record must assign them.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int CreateByUserID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime CreateDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int ModifyByUserID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ModifyDate { get; set; }
        /// <summary>
        /// All OBTS error text is held in one string. Any structure or separators inside it are up
        /// to the code that writes it.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string OBTSErrorMessages { get; set; }
        /// <summary>
        /// DispositionJudgeID and DispositionJudge hold an ID and a name side by side. Both must be
        /// set together to stay consistent. JudgeID and SentencingJudgeID are separate and
        /// unrelated fields.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int DispositionJudgeID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string DispositionJudge { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int SentencingSchoolHours { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int DisposedByID { get; set; }
        /// <summary>
        /// BookingNumber and RefNumber are free-form strings with no format checks.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string BookingNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string RefNumber { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CommunityControlLengthCode { get; set; }
        /// <summary>
        /// ProbationStartDate and ConfinementStartDate default to DateTime.MinValue. No other date
        /// in the class is derived from them.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public DateTime ProbationStartDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime ConfinementStartDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool WaivedAttorney { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime MandateDate { get; set; }
        /// <summary>
        /// These are two further bond amounts, independent of SetBondAmount.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public decimal AppealBondAmount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal AmendedBondAmount { get; set; }
        /// <summary>
        /// SentencingFormat is a free string. This class does not use it to choose between the
        /// numbered provision slots and the combined Provisions strings.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string SentencingFormat { get; set; }
        /// <summary>
        /// Provisions, SpecialProvisions and ProbationProvisions are single strings, kept apart
        /// from the numbered provision slots. The class neither joins nor splits between the two
        /// forms.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string Provisions { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string SpecialProvisions { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProbationProvisions { get; set; }
        /// <summary>
        /// This block holds the Description halves of code fields declared earlier. Like the
        /// others, they are stored only and never looked up or derived.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string LicenseRestrictedCodeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string LicenseSuspendedCodeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string DLActionCodeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string CreditTimeServedCodeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string MinConfinementCodeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ConfinementTypeCodeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string MaxConfinementCodeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProbationLengthCodeDescription { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ProbationTypeCodeDescription { get; set; }
        /// <summary>
        /// This is the text for the numeric SentenceStatus. It is not filled automatically.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string SentenceStatusDescription { get; set; }

        /// <summary>
        /// ADISchool and BDISchool join IDISchool and ChildRestraintSchool as independent flags.
        /// Any combination may be true at once.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool ADISchool { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool BDISchool { get; set; }
        /// <summary>
        /// ComplianceDate defaults to DateTime.MinValue.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public DateTime ComplianceDate { get; set; }
        /// <summary>
        /// This is the text for FollowedBy, which is declared earlier, and must be set alongside
        /// it.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string FollowedByDescription { get; set; }


        /// <summary>
        /// The constructor leaves every member at its type default: null strings, zero numbers,
        /// false bools, DateTime.MinValue dates. DataContractSerializer does not call constructors
        /// when deserializing, so nothing placed here would run for deserialized objects.
        /// </summary>
        public CourtCaseChargeInfo() { }
    }
}
