/*
 * Defines the court case record carried by data contract serialization. CourtCase holds case
 * header values, many child collections (charges, dockets, events, fees, notes, parties and
 * others) and a few values it computes from its own fields. Members marked DataMember travel with
 * the contract, while the rest stay on the in-memory object only. CourtCases serializes a list of
 * cases, DetailsParamemters holds three values set through its constructor, and
 * ProbationInformation gathers probation collections and reports how many rows its dosage or
 * sanction list lacks to match the other in length.
 */
namespace Benchmark.Core
{
    #region Using Directives

    using System;
    using System.Linq;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

	#endregion

    /// <summary>
    /// The KnownType list lets the data contract serializer accept these types wherever the graph
    /// declares a base or object type; an instance whose type the serializer doesn't know can't be
    /// read in such a position.
    /// </summary>
    [Serializable]
	[DataContract]
	[KnownType(typeof(CourtCaseParty))]
	[KnownType(typeof(CourtCaseCharge))]
	[KnownType(typeof(CourtCaseDocket))]
    [KnownType(typeof(CourtCaseEvent))]
    [KnownType(typeof(CourtCaseNote))]
    [KnownType(typeof(CourtCaseHistory))]
    [KnownType(typeof(CourtCaseFee))]
    [KnownType(typeof(CourtTypePresentation))]
    [KnownType(typeof(CourtCaseCitation))]
    [KnownType(typeof(CourtCaseBond))]
    [KnownType(typeof(CaseCompliance))]
    [KnownType(typeof(CourtCaseProcessAction))]
    [KnownType(typeof(ProbationInformation))]
    public class CourtCase : BaseItem<CourtCase>
    {
        /// <summary>
        /// Only CaseEventIds is created here; the collection fields get their instances from field
        /// initializers. The data contract serializer builds objects without running constructors
        /// or field initializers, so after deserialization each collection is whatever the data
        /// held, and members left out of the contract, such as CaseEventIds, RelatedCases and
        /// MatchingCases, are null.
        /// </summary>
        public CourtCase()
        {
            CaseEventIds = new List<int>();
        }
        /// <summary>
        /// Not in the contract, and nothing in this class keeps it in step with FirstDefendantId.
        /// </summary>
        public CourtCaseParty FirstDefendantParty { get; set; }

        /// <summary>
        /// The base identity is CaseId. The setter is empty, so assigning BaseItemID changes
        /// nothing; set CaseId instead.
        /// </summary>
        public override int BaseItemID { get { return this.CaseId; } set { } }

        [DataMember(EmitDefaultValue = true)]
		public bool ActiveProcess { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string Agency { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string ArrestingCaseNumber { get; set; }

        [DataMember]
        public bool ShowUCR { get; set; }
        [DataMember]
        public string UCRStatus { get; set; }
        [DataMember]
        public DateTime UCRStatusDate { get; set; }
        [DataMember]
        public string UCRStatusReason { get; set; }
        /// <summary>
        /// These four payment flags have no DataMember, so they are left out of the contract and
        /// read false on a deserialized case.
        /// </summary>
        public bool PayUsingBenchmark { get; set; }
        public bool PayUsingThirdParty { get; set; }
        public bool PayUsingPioneerPayments { get; set; }
        public bool PayWithPaymentPlan { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public bool AttorneyOfRecord { get; set; }
        private CourtCaseCharges _caseCharges = new CourtCaseCharges();
        [DataMember(EmitDefaultValue = true)]
		public string BookingNumber { get; set; }

		/// <summary>
		/// The setter accepts any value, null included, and replaces the instance made by the field
		/// initializer; the other backed collection properties below follow the same pattern.
		/// </summary>
		[DataMember]
		public CourtCaseCharges CaseCharges
		{
			get
			{
				return _caseCharges;
			}
			set
			{
                _caseCharges = value;
			}
		}

		/// <summary>
		/// Stored apart from CaseDockets. Nothing in this class derives it from the collection's
		/// size, so the two can differ unless whoever fills the case sets both; CaseNoteCount and
		/// PaymentPlanCount stand in the same relation to CaseNotes and PaymentPlans.
		/// </summary>
		[DataMember(EmitDefaultValue = true)]
		public int CaseDocketCount { get; set; }
        [DataMember]
        public int PaymentPlanCount { get; set; }
        [DataMember]
        public bool PaymentPlanActive { get; set; }
        [DataMember]
        public bool PaymentPlanDefault { get; set; }

        private CourtCaseDockets _caseDockets = new CourtCaseDockets();
        [DataMember]
        public CourtCaseDockets CaseDockets
        {
            get
            {
                return _caseDockets;
            }
            set
            {
                _caseDockets = value;
            }
        }

		private CaseCompliances _caseCompliances = new CaseCompliances();
		[DataMember]
		public CaseCompliances CaseCompliances
		{
			get
			{
				return _caseCompliances;
			}
			set
			{
				_caseCompliances = value;
			}
		}



		private CourtCaseProcessActions _caseProcessActions = new CourtCaseProcessActions();
		[DataMember]
		public CourtCaseProcessActions CaseProcessActions
		{
			get
			{
				return _caseProcessActions;
			}
			set
			{
				_caseProcessActions = value;
			}
		}

        /// <summary>
        /// CaseRegistries and CaseGarnishments share a type but are separate properties with no
        /// initializer, so each is null until assigned and filling one leaves the other untouched.
        /// </summary>
        [DataMember]
        public Benchmark.Core.Entities.CaseRegistryGarnishments CaseRegistries { get; set; }

        [DataMember]
        public Benchmark.Core.Entities.CaseReopens CaseReopens { get; set; }

        [DataMember]
        public Benchmark.Core.Entities.CaseRegistryGarnishments CaseGarnishments { get; set; }

        private CourtCaseEvents _caseEvents = new CourtCaseEvents();
		[DataMember]
		public CourtCaseEvents CaseEvents
		{
			get
			{
				return _caseEvents;
			}
			set
			{
				_caseEvents = value;
			}
		}

		private CourtCaseFees _caseFees = new CourtCaseFees();
		[DataMember]
		public CourtCaseFees CaseFees
		{
			get
			{
				return _caseFees;
			}
			set
			{
				_caseFees = value;
			}
		}

		/// <summary>
		/// Unlike its backed neighbours, this has no initializer and is null until assigned.
		/// </summary>
		[DataMember]
		public CourtCaseTransactions CaseTransactions { get; set; }

        private CourtCaseHistorys _caseHistory = new CourtCaseHistorys();
        [DataMember]
        public CourtCaseHistorys CaseHistory
        {
            get
            {
                return _caseHistory;
            }
            set
            {
                _caseHistory = value;
            }
        }

        /// <summary>
        /// RelatedCases and MatchingCases share CaseHistory's type but hold their own instances,
        /// and neither is in the contract.
        /// </summary>
        private CourtCaseHistorys _relatedCases = new CourtCaseHistorys();
        public CourtCaseHistorys RelatedCases
        {
            get
            {
                return _relatedCases;
            }
            set
            {
                _relatedCases = value;
            }
        }

        private CourtCaseHistorys _matchingCases = new CourtCaseHistorys();
        public CourtCaseHistorys MatchingCases
        {
            get
            {
                return _matchingCases;
            }
            set
            {
                _matchingCases = value;
            }
        }

		[DataMember(EmitDefaultValue = true)]
		[OfflineExport]
		public int CaseId { get; set; }
		public bool PartyInCase { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int CaseNoteCount { get; set; }
		private CourtCaseNotes _caseNotes = new CourtCaseNotes();
		[DataMember]
		public CourtCaseNotes CaseNotes
		{
			get
			{
				return _caseNotes;
			}
			set
			{
                _caseNotes = value;
			}
		}
        [DataMember(EmitDefaultValue = true)]
		public string CaseNumber { get; set; }
        private CourtCaseParties _caseParties = new CourtCaseParties();
		[DataMember]
		public CourtCaseParties CaseParties
		{
			get
			{
                return _caseParties;
			}
			set
			{
                _caseParties = value;
			}
		}
        /// <summary>
        /// A separate instance from CaseParties; adding a party to one doesn't change the other.
        /// </summary>
        private CourtCaseParties _casePartyDispositions = new CourtCaseParties();
        [DataMember]
        public CourtCaseParties CasePartyDispositions
        {
            get
            {
                return _casePartyDispositions;
            }
            set
            {
                _casePartyDispositions = value;
            }
        }
        [DataMember(EmitDefaultValue = true)]
		public int CaseSecurity { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string CaseStatus { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string CaseStyle { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string CaseTypeCode { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string CaseTypeDescription { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int CaseTypeID { get; set; }
		public decimal ClaimAmount { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public DateTime ClerkFileDate { get; set; }

		[DataMember(EmitDefaultValue = true)]
		public string CourtTypeCode { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public string CourtTypeDescription { get; set; }
		public string PropertyAddress { get; set; }
		public string ClosedReason { get; set; }

		public string ForeclosureStatus { get; set; }
		public DateTime ForeclosureStatusDate { get; set; }

		[DataMember(EmitDefaultValue = true)]
		public int CourtTypeID { get; set; }

		[DataMember(EmitDefaultValue = true)]
		public string CustodyLocation { get; set; }
		/// <summary>
		/// Returns CaseTypeDescription unless Empty or null, then returns CourtTypeDescription.
		/// </summary>
		[DataMember(EmitDefaultValue = true)]
		public string Description
		{
			// IsNullOrEmpty is tested first so Trim is never called on null. A whitespace-only
			// value such as three spaces trims to length 0 and also falls back to
			// CourtTypeDescription, which may itself be null or empty.
			get
			{
				if (string.IsNullOrEmpty(CaseTypeDescription) || CaseTypeDescription.Trim().Length == 0)
				{
					return CourtTypeDescription;
				}
				else
				{
					return CaseTypeDescription;
				}
			}
			// Assignments, including the one made while deserializing, are dropped; the serialized
			// value is only a snapshot of the computed result.
			set { }
		}

		[DataMember(EmitDefaultValue = true)]
		public DateTime DispositionDate { get; set; }

        /// <summary>
        /// DateTime.MinValue, the default of an unset DateTime, shows as an empty string; any other
        /// date renders as two-digit month and day and a four-digit year, with '/' replaced by the
        /// current culture's date separator. Not in the contract, so it is recomputed from
        /// DispositionDate after deserialization.
        /// </summary>
        public string DispositionDateDisplay
		{
			get
			{
                return (DispositionDate == DateTime.MinValue) ? string.Empty : DispositionDate.ToString("MM/dd/yyyy");
			}
		}

		[DataMember(EmitDefaultValue = true)]
		public bool WaiveSpeedyTrial { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public int FirstDefendantId { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public bool IsJuvenile { get; set; }
		[DataMember(EmitDefaultValue = true)]
		public bool isSecured
		{
			get
			{
                var retVal = false;

                // Only Sealed and Expunged give true. Normal, HideFromWeb and any CaseSecurity
                // value matching none of the four cases leave retVal at false, so a case marked
                // HideFromWeb still reports false here.
                switch (CaseSecurity)
                {
                    case (int)global::CourtConstants.CaseSecurity.Normal:
                        retVal = false;
                        break;
                    case (int)global::CourtConstants.CaseSecurity.Sealed:
                        retVal = true;
                        break;
                    case (int)global::CourtConstants.CaseSecurity.Expunged:
                        retVal = true;
                        break;
                    case (int)global::CourtConstants.CaseSecurity.HideFromWeb:
                        retVal = false;
                        break;
                }

				return retVal;
			}
			// As with Description, an assigned value is discarded and the getter recomputes from
			// CaseSecurity.
			set { }
		}
		[DataMember(EmitDefaultValue = true)]
		public string Judge { get; set; }
		[DataMember]
		public int JudgeID { get; set; }
        /// <summary>
        /// Not in the contract and null until assigned.
        /// </summary>
        public CourtCaseStorageItems FileRequestHistory { get; set; }

        private CourtCasePaymentPlans _paymentPlans = new CourtCasePaymentPlans();
        [DataMember]
        public CourtCasePaymentPlans PaymentPlans
        {
            get
            {
                return _paymentPlans;
            }
            set
            {
                _paymentPlans = value;
            }
        }

        /// <summary>
        /// Citations through Charges are auto-properties with no initializer, so each is null until
        /// assigned; Cures and Foreclosure also lack DataMember and are not written with the case.
        /// </summary>
        [DataMember]
        public CourtCaseCitations Citations { get; set; }

        [DataMember]
        public CourtCaseEvidences Evidence { get; set; }

        [DataMember]
        public CourtCaseRedemptions Redemptions { get; set; }

        public CourtCaseCures Cures { get; set; }

        public CourtCaseForeclosure Foreclosure { get; set; }

        [DataMember]
        public CourtCaseBonds Bonds { get; set; }

        [DataMember]
        public CourtCaseChargesInfo Charges { get; set; }

        /// <summary>
        /// CourtTypePresentation is in the KnownType list, but this property has no DataMember, so
        /// it is not written with the case.
        /// </summary>
        private CourtTypePresentation _presentation = new CourtTypePresentation();
        public CourtTypePresentation Presentation
        {
            get
            {
                return _presentation;
            }
            set
            {
                _presentation = value;
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string SAOCaseNumber { get; set; }

        /// <summary>
        /// EmitDefaultValue = false leaves the member out when it is false; a reader that finds it
        /// missing leaves it at false, so the round trip keeps the value.
        /// </summary>
        [DataMember(EmitDefaultValue = false)]
        public bool ShowMugShot { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime StatusDate { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public Decimal TotalFeesDue { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string UniformCaseNumber { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public bool ActiveProbation { get; set; }

        public int CaseEmailCount { get; set; }

        public bool ExcludeBCCS { get; set; }

        public bool CanElectDrivingSchool { get; set; }
        
        #region Probation Parent Case ID       

        /// <summary>
        /// ProbationInformation carries its own ParentProbationCaseID; nothing here copies one into
        /// the other.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int ParentProbationCaseID { get; set; }

        #endregion

        #region UI Summary objects

        public DetailsSummaryTextReplacement DeatilsSummaryTextReplacements { get; set; }

        #endregion
        #region Bondseeker Calcs

        [DataMember(EmitDefaultValue = true)]
        public Decimal BondAmountAvailable { get; set; }

        #endregion

        [DataMember(EmitDefaultValue = true)]
        public string OriginalJudgePartyName { get; set; }

        [DataMember]
        public int OriginalJudgePartyID { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string OriginalCaseStyle { get; set; }

        public List<int> CaseEventIds { get; set; }
        
        /// <summary>
        /// No DataMember, so a deserialized case has this null even though ProbationInformation is
        /// a known type.
        /// </summary>
        public ProbationInformation ProbationInfo { get; set; }
    }

    /// <summary>
    /// CollectionDataContract writes this as a plain list of CourtCase items; it adds no members to
    /// BaseItemCollection.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtCase))]
	public class CourtCases : BaseItemCollection<CourtCase>
	{
	}

    /// <summary>
    /// The only constructor copies pid, puc and pdigest into id, uc and digest, so an instance is
    /// always built with all three values; the class carries no serialization attributes.
    /// </summary>
    public class DetailsParamemters
    {
        public DetailsParamemters(int pid, string puc, string pdigest)
        {
            id = pid;
            uc = puc;
            digest = pdigest; 
        }

        public int id { get; set; }
        public string uc { get; set; }
        public string digest { get; set; }
    }

    [Serializable]
    [DataContract]
    public class ProbationInformation
    {
        [DataMember(EmitDefaultValue = true)]
        public CaseCompliances Compliances { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public CaseChargeProbationDosages Dosages { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public CaseChargeProbationSanctions Sanctions { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public PartyEmployments Activities { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public PartyTests Tests { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public CasePSIs PSIs { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int ParentProbationCaseID { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string ParentProbationCaseNumber { get; set; }

        /// <summary>
        /// Leaves every collection null, so Dosages and Sanctions must be assigned before
        /// DosageRowsToAdd or SanctionRowsToAdd is read, or the Count access throws
        /// NullReferenceException.
        /// </summary>
        public ProbationInformation()
        {

        }

        /// <summary>
        /// Gives how many entries Dosages lacks to match Sanctions in length: with 2 dosages and 5
        /// sanctions it returns 3, and it returns 0 whenever Dosages is as long or longer.
        /// SanctionRowsToAdd mirrors it, so at most one of the two is non-zero and both are 0 when
        /// the counts are equal.
        /// </summary>
        public int DosageRowsToAdd
        {
            get
            {
                var rows = 0;
                if (Dosages.Count < Sanctions.Count) { rows = Sanctions.Count - Dosages.Count; }
                return rows;
            }
        }

        public int SanctionRowsToAdd
        {
            get
            {
                var rows = 0;
                if (Sanctions.Count < Dosages.Count) { rows = Dosages.Count - Sanctions.Count; }
                return rows;
            }
        }
    }
}
