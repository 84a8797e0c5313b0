using System;
using System.ComponentModel;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model {
    #region Contexts
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    public partial class MainModuleEntitiesV10 : ObjectContext {
        #region Constructors
        /// <summary>
        /// Initializes a new MainModuleEntitiesV10 object using the connection string found in the 'MainModuleEntitiesV10' section of the application configuration file.
        /// </summary>
        public MainModuleEntitiesV10() : base("name=MainModuleEntitiesV10", "MainModuleEntitiesV10") {
            this.ContextOptions.LazyLoadingEnabled = true;
            OnContextCreated();
        }
        /// <summary>
        /// Initialize a new MainModuleEntitiesV10 object.
        /// </summary>
        public MainModuleEntitiesV10(string connectionString) : base(connectionString, "MainModuleEntitiesV10") {
            this.ContextOptions.LazyLoadingEnabled = true;
            OnContextCreated();
        }
        /// <summary>
        /// Initialize a new MainModuleEntitiesV10 object.
        /// </summary>
        public MainModuleEntitiesV10(EntityConnection connection) : base(connection, "MainModuleEntitiesV10") {
            this.ContextOptions.LazyLoadingEnabled = true;
            OnContextCreated();
        }
        #endregion
        #region Partial Methods
        partial void OnContextCreated();
        #endregion

        #region ObjectSet Properties

        #endregion

    }

    #endregion

    #region Entities

    #region cCaseBond

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName = "Benchmark.Infrastructure.Data.MainModule.Model", Name = "cCaseBond")]
    [Serializable()]
    [DataContractAttribute(IsReference = true)]
    public class cCaseBond : EntityObject {
        #region Factory Method

        /// <summary>
        /// Create a new cCaseBond object.
        /// </summary>
        /// <param name="caseBondID">Initial value of the CaseBondID property.</param>
        public static cCaseBond CreatecCaseBond(int caseBondID) {
            cCaseBond cCaseBond = new cCaseBond();
            cCaseBond.CaseBondID = caseBondID;
            return cCaseBond;
        }

        #endregion

        #region Primitive Properties

        [EdmScalarPropertyAttribute(EntityKeyProperty = true, IsNullable = false)]
        [DataMemberAttribute()]
        public int CaseBondID {
            get { return _CaseBondID; }
            set {
                if (_CaseBondID != value) {
                    ReportPropertyChanging("CaseBondID");
                    _CaseBondID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CaseBondID");
                }
            }
        }
        private int _CaseBondID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> CaseID {
            get { return _CaseID; }
            set {
                ReportPropertyChanging("CaseID");
                _CaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
            }
        }
        private Nullable<int> _CaseID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> CaseChargeID {
            get { return _CaseChargeID; }
            set {
                ReportPropertyChanging("CaseChargeID");
                _CaseChargeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseChargeID");
            }
        }
        private Nullable<int> _CaseChargeID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> CaseProcessActionID {
            get { return _CaseProcessActionID; }
            set {
                ReportPropertyChanging("CaseProcessActionID");
                _CaseProcessActionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseProcessActionID");
            }
        }
        private Nullable<int> _CaseProcessActionID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> BondTypeID {
            get { return _BondTypeID; }
            set {
                ReportPropertyChanging("BondTypeID");
                _BondTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondTypeID");
            }
        }
        private Nullable<int> _BondTypeID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string BookingNumber {
            get { return _BookingNumber; }
            set {
                ReportPropertyChanging("BookingNumber");
                _BookingNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BookingNumber");
            }
        }
        private string _BookingNumber;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string BondNumber {
            get { return _BondNumber; }
            set {
                ReportPropertyChanging("BondNumber");
                _BondNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BondNumber");
            }
        }
        private string _BondNumber;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<decimal> BondAmount {
            get { return _BondAmount; }
            set {
                ReportPropertyChanging("BondAmount");
                _BondAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmount");
            }
        }
        private Nullable<decimal> _BondAmount;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<decimal> BondAmountPaid {
            get { return _BondAmountPaid; }
            set {
                ReportPropertyChanging("BondAmountPaid");
                _BondAmountPaid = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmountPaid");
            }
        }
        private Nullable<decimal> _BondAmountPaid;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<decimal> BondAmountAvailable {
            get { return _BondAmountAvailable; }
            set {
                ReportPropertyChanging("BondAmountAvailable");
                _BondAmountAvailable = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmountAvailable");
            }
        }
        private Nullable<decimal> _BondAmountAvailable;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<decimal> BondAmountReleased {
            get { return _BondAmountReleased; }
            set {
                ReportPropertyChanging("BondAmountReleased");
                _BondAmountReleased = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmountReleased");
            }
        }
        private Nullable<decimal> _BondAmountReleased;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<decimal> BondAmountRealized {
            get { return _BondAmountRealized; }
            set {
                ReportPropertyChanging("BondAmountRealized");
                _BondAmountRealized = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmountRealized");
            }
        }
        private Nullable<decimal> _BondAmountRealized;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string BondStatus {
            get { return _BondStatus; }
            set {
                ReportPropertyChanging("BondStatus");
                _BondStatus = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BondStatus");
            }
        }
        private string _BondStatus;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<bool> Blanket {
            get { return _Blanket; }
            set {
                ReportPropertyChanging("Blanket");
                _Blanket = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Blanket");
            }
        }
        private Nullable<bool> _Blanket;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> InsurancePartyID {
            get { return _InsurancePartyID; }
            set {
                ReportPropertyChanging("InsurancePartyID");
                _InsurancePartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("InsurancePartyID");
            }
        }
        private Nullable<int> _InsurancePartyID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> DepositorPartyID {
            get { return _DepositorPartyID; }
            set {
                ReportPropertyChanging("DepositorPartyID");
                _DepositorPartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DepositorPartyID");
            }
        }
        private Nullable<int> _DepositorPartyID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DepositorName {
            get { return _DepositorName; }
            set {
                ReportPropertyChanging("DepositorName");
                _DepositorName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DepositorName");
            }
        }
        private string _DepositorName;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DepositorAddress1 {
            get { return _DepositorAddress1; }
            set {
                ReportPropertyChanging("DepositorAddress1");
                _DepositorAddress1 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DepositorAddress1");
            }
        }
        private string _DepositorAddress1;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DepositorAddress2 {
            get { return _DepositorAddress2; }
            set {
                ReportPropertyChanging("DepositorAddress2");
                _DepositorAddress2 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DepositorAddress2");
            }
        }
        private string _DepositorAddress2;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DepositorCity {
            get { return _DepositorCity; }
            set {
                ReportPropertyChanging("DepositorCity");
                _DepositorCity = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DepositorCity");
            }
        }
        private string _DepositorCity;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DepositorState {
            get { return _DepositorState; }
            set {
                ReportPropertyChanging("DepositorState");
                _DepositorState = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DepositorState");
            }
        }
        private string _DepositorState;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DepositorZip {
            get { return _DepositorZip; }
            set {
                ReportPropertyChanging("DepositorZip");
                _DepositorZip = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DepositorZip");
            }
        }
        private string _DepositorZip;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DepositorCountry {
            get { return _DepositorCountry; }
            set {
                ReportPropertyChanging("DepositorCountry");
                _DepositorCountry = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DepositorCountry");
            }
        }
        private string _DepositorCountry;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> DefendantPartyID {
            get { return _DefendantPartyID; }
            set {
                ReportPropertyChanging("DefendantPartyID");
                _DefendantPartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefendantPartyID");
            }
        }
        private Nullable<int> _DefendantPartyID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DefendantName {
            get { return _DefendantName; }
            set {
                ReportPropertyChanging("DefendantName");
                _DefendantName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefendantName");
            }
        }
        private string _DefendantName;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DefendantAddress1 {
            get { return _DefendantAddress1; }
            set {
                ReportPropertyChanging("DefendantAddress1");
                _DefendantAddress1 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefendantAddress1");
            }
        }
        private string _DefendantAddress1;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DefendantAddress2 {
            get { return _DefendantAddress2; }
            set {
                ReportPropertyChanging("DefendantAddress2");
                _DefendantAddress2 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefendantAddress2");
            }
        }
        private string _DefendantAddress2;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DefendantCity {
            get { return _DefendantCity; }
            set {
                ReportPropertyChanging("DefendantCity");
                _DefendantCity = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefendantCity");
            }
        }
        private string _DefendantCity;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DefendantState {
            get { return _DefendantState; }
            set {
                ReportPropertyChanging("DefendantState");
                _DefendantState = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefendantState");
            }
        }
        private string _DefendantState;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DefendantZip {
            get { return _DefendantZip; }
            set {
                ReportPropertyChanging("DefendantZip");
                _DefendantZip = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefendantZip");
            }
        }
        private string _DefendantZip;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string DefendantCountry {
            get { return _DefendantCountry; }
            set {
                ReportPropertyChanging("DefendantCountry");
                _DefendantCountry = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefendantCountry");
            }
        }
        private string _DefendantCountry;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> AssignedToPartyID {
            get { return _AssignedToPartyID; }
            set {
                ReportPropertyChanging("AssignedToPartyID");
                _AssignedToPartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignedToPartyID");
            }
        }
        private Nullable<int> _AssignedToPartyID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string AssignedToName {
            get { return _AssignedToName; }
            set {
                ReportPropertyChanging("AssignedToName");
                _AssignedToName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssignedToName");
            }
        }
        private string _AssignedToName;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string AssignedToAddress1 {
            get { return _AssignedToAddress1; }
            set {
                ReportPropertyChanging("AssignedToAddress1");
                _AssignedToAddress1 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssignedToAddress1");
            }
        }
        private string _AssignedToAddress1;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string AssignedToAddress2 {
            get { return _AssignedToAddress2; }
            set {
                ReportPropertyChanging("AssignedToAddress2");
                _AssignedToAddress2 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssignedToAddress2");
            }
        }
        private string _AssignedToAddress2;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string AssignedToCity {
            get { return _AssignedToCity; }
            set {
                ReportPropertyChanging("AssignedToCity");
                _AssignedToCity = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssignedToCity");
            }
        }
        private string _AssignedToCity;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string AssignedToState {
            get { return _AssignedToState; }
            set {
                ReportPropertyChanging("AssignedToState");
                _AssignedToState = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssignedToState");
            }
        }
        private string _AssignedToState;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string AssignedToZip {
            get { return _AssignedToZip; }
            set {
                ReportPropertyChanging("AssignedToZip");
                _AssignedToZip = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssignedToZip");
            }
        }
        private string _AssignedToZip;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string AssignedToCountry {
            get { return _AssignedToCountry; }
            set {
                ReportPropertyChanging("AssignedToCountry");
                _AssignedToCountry = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AssignedToCountry");
            }
        }
        private string _AssignedToCountry;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> PostCaseDocketID {
            get { return _PostCaseDocketID; }
            set {
                ReportPropertyChanging("PostCaseDocketID");
                _PostCaseDocketID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PostCaseDocketID");
            }
        }
        private Nullable<int> _PostCaseDocketID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<bool> CanReleaseEstreated {
            get { return _CanReleaseEstreated; }
            set {
                ReportPropertyChanging("CanReleaseEstreated");
                _CanReleaseEstreated = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CanReleaseEstreated");
            }
        }
        private Nullable<bool> _CanReleaseEstreated;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> BondHearingDate {
            get { return _BondHearingDate; }
            set {
                ReportPropertyChanging("BondHearingDate");
                _BondHearingDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondHearingDate");
            }
        }
        private Nullable<DateTime> _BondHearingDate;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> DateIssued {
            get { return _DateIssued; }
            set {
                ReportPropertyChanging("DateIssued");
                _DateIssued = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DateIssued");
            }
        }
        private Nullable<DateTime> _DateIssued;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> PostDate {
            get { return _PostDate; }
            set {
                ReportPropertyChanging("PostDate");
                _PostDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PostDate");
            }
        }
        private Nullable<DateTime> _PostDate;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> PostByUserID {
            get { return _PostByUserID; }
            set {
                ReportPropertyChanging("PostByUserID");
                _PostByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PostByUserID");
            }
        }
        private Nullable<int> _PostByUserID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> PostTransactionID {
            get { return _PostTransactionID; }
            set {
                ReportPropertyChanging("PostTransactionID");
                _PostTransactionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PostTransactionID");
            }
        }
        private Nullable<int> _PostTransactionID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<long> HoldFeeReceiptNumber {
            get { return _HoldFeeReceiptNumber; }
            set {
                ReportPropertyChanging("HoldFeeReceiptNumber");
                _HoldFeeReceiptNumber = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("HoldFeeReceiptNumber");
            }
        }
        private Nullable<long> _HoldFeeReceiptNumber;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> MasterGLID {
            get { return _MasterGLID; }
            set {
                ReportPropertyChanging("MasterGLID");
                _MasterGLID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MasterGLID");
            }
        }
        private Nullable<int> _MasterGLID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> ForfeitDate {
            get { return _ForfeitDate; }
            set {
                ReportPropertyChanging("ForfeitDate");
                _ForfeitDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForfeitDate");
            }
        }
        private Nullable<DateTime> _ForfeitDate;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> ForfeitByUserID {
            get { return _ForfeitByUserID; }
            set {
                ReportPropertyChanging("ForfeitByUserID");
                _ForfeitByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForfeitByUserID");
            }
        }
        private Nullable<int> _ForfeitByUserID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> ForfeitTransactionID {
            get { return _ForfeitTransactionID; }
            set {
                ReportPropertyChanging("ForfeitTransactionID");
                _ForfeitTransactionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ForfeitTransactionID");
            }
        }
        private Nullable<int> _ForfeitTransactionID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> FinalJudgementSentDate {
            get { return _FinalJudgementSentDate; }
            set {
                ReportPropertyChanging("FinalJudgementSentDate");
                _FinalJudgementSentDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FinalJudgementSentDate");
            }
        }
        private Nullable<DateTime> _FinalJudgementSentDate;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> FinalJudgementSentByUserID {
            get { return _FinalJudgementSentByUserID; }
            set {
                ReportPropertyChanging("FinalJudgementSentByUserID");
                _FinalJudgementSentByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FinalJudgementSentByUserID");
            }
        }
        private Nullable<int> _FinalJudgementSentByUserID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> ReleasedDate {
            get { return _ReleasedDate; }
            set {
                ReportPropertyChanging("ReleasedDate");
                _ReleasedDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReleasedDate");
            }
        }
        private Nullable<DateTime> _ReleasedDate;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> ReleaseByUserID {
            get { return _ReleaseByUserID; }
            set {
                ReportPropertyChanging("ReleaseByUserID");
                _ReleaseByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReleaseByUserID");
            }
        }
        private Nullable<int> _ReleaseByUserID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> CheckID {
            get { return _CheckID; }
            set {
                ReportPropertyChanging("CheckID");
                _CheckID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CheckID");
            }
        }
        private Nullable<int> _CheckID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string Comment {
            get { return _Comment; }
            set {
                ReportPropertyChanging("Comment");
                _Comment = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Comment");
            }
        }
        private string _Comment;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<bool> NonCase {
            get { return _NonCase; }
            set {
                ReportPropertyChanging("NonCase");
                _NonCase = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NonCase");
            }
        }
        private Nullable<bool> _NonCase;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> IssuedBondTransactionID {
            get { return _IssuedBondTransactionID; }
            set {
                ReportPropertyChanging("IssuedBondTransactionID");
                _IssuedBondTransactionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IssuedBondTransactionID");
            }
        }
        private Nullable<int> _IssuedBondTransactionID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<decimal> BondAmountMotioned {
            get { return _BondAmountMotioned; }
            set {
                ReportPropertyChanging("BondAmountMotioned");
                _BondAmountMotioned = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmountMotioned");
            }
        }
        private Nullable<decimal> _BondAmountMotioned;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string OriginalCaseNumber {
            get { return _OriginalCaseNumber; }
            set {
                ReportPropertyChanging("OriginalCaseNumber");
                _OriginalCaseNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OriginalCaseNumber");
            }
        }
        private string _OriginalCaseNumber;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public string OriginalCharge {
            get { return _OriginalCharge; }
            set {
                ReportPropertyChanging("OriginalCharge");
                _OriginalCharge = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OriginalCharge");
            }
        }
        private string _OriginalCharge;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get { return _CreateByUserID; }
            set {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<int> _CreateByUserID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> CreateDate {
            get { return _CreateDate; }
            set {
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<DateTime> _CreateDate;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> ModifyByUserID {
            get { return _ModifyByUserID; }
            set {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<int> _ModifyByUserID;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<DateTime> ModifyDate {
            get { return _ModifyDate; }
            set {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<DateTime> _ModifyDate;

        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<int> CaseEventID {
            get { return _CaseEventID; }
            set {
                ReportPropertyChanging("CaseEventID");
                _CaseEventID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseEventID");
            }
        }
        private Nullable<int> _CaseEventID;

        #endregion

        #region Navigation Properties

        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBond_tblCase", "cCase")]
        public cCase CourtCase {
            get { return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblCase", "cCase").Value; }
            set { ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblCase", "cCase").Value = value; }
        }

        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCase> CourtCaseReference {
            get { return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblCase", "cCase"); }
            set {
                if (value != null) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblCase", "cCase", value);
                }
            }
        }

        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBondActionTaken_tblCaseBond", "tblCaseBondActionTaken")]
        public EntityCollection<cCaseBondActionTaken> CaseBondActionTakens {
            get { return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseBondActionTaken>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTaken_tblCaseBond", "tblCaseBondActionTaken"); }
            set {
                if (value != null) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseBondActionTaken>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBondActionTaken_tblCaseBond", "tblCaseBondActionTaken", value);
                }
            }
        }

        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCasebondForfeitureRealization_tblCaseBond", "tblCasebondForfeitureRealization")]
        public EntityCollection<cCaseBondForfeitureRealization> CaseBondForfeitureRealizations {
            get { return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseBondForfeitureRealization>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasebondForfeitureRealization_tblCaseBond", "tblCasebondForfeitureRealization"); }
            set {
                if (value != null) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseBondForfeitureRealization>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCasebondForfeitureRealization_tblCaseBond", "tblCasebondForfeitureRealization", value);
                }
            }
        }

        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseBond_tblBondType", "cBondType")]
        public cBondType tblBondType {
            get { return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblBondType", "cBondType").Value; }
            set { ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblBondType", "cBondType").Value = value; }
        }

        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cBondType> tblBondTypeReference {
            get { return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblBondType", "cBondType"); }
            set {
                if (value != null) {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseBond_tblBondType", "cBondType", value);
                }
            }
        }

        #endregion
    }

    #endregion

    #endregion

    #region Complex Types

    #endregion

}
