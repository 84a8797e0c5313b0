namespace Benchmark.Infrastructure.Data.MainModule.Model {
    
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cTransactionPayment")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cTransactionPayment : global::System.Data.Objects.DataClasses.EntityObject {
        /// <summary>
        /// Create a new cTransactionPayment object.
        /// </summary>
        /// <param name="transactionPaymentID">Initial value of the TransactionPaymentID property.</param>
        public static cTransactionPayment CreatecTransactionPayment(int transactionPaymentID) {
            cTransactionPayment cTransactionPayment = new cTransactionPayment();
            cTransactionPayment.TransactionPaymentID = transactionPaymentID;
            return cTransactionPayment;
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int TransactionPaymentID {
            get {
                return this._TransactionPaymentID;
            }
            set {
                if ((this._TransactionPaymentID != value)) {
                    this.TransactionPaymentIDChanging(value);
                    this.ReportPropertyChanging("TransactionPaymentID");
                    this._TransactionPaymentID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("TransactionPaymentID");
                    this.TransactionPaymentIDChanged();
                }
            }
        }
        private int _TransactionPaymentID;
        partial void TransactionPaymentIDChanging(int value);
        partial void TransactionPaymentIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> TransactionID {
            get {
                return this._TransactionID;
            }
            set {
                this.TransactionIDChanging(value);
                this.ReportPropertyChanging("TransactionID");
                this._TransactionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("TransactionID");
                this.TransactionIDChanged();
            }
        }
        private global::System.Nullable<int> _TransactionID;
        partial void TransactionIDChanging(global::System.Nullable<int> value);
        partial void TransactionIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> PaymentTypeID {
            get {
                return this._PaymentTypeID;
            }
            set {
                this.PaymentTypeIDChanging(value);
                this.ReportPropertyChanging("PaymentTypeID");
                this._PaymentTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PaymentTypeID");
                this.PaymentTypeIDChanged();
            }
        }
        private global::System.Nullable<int> _PaymentTypeID;
        partial void PaymentTypeIDChanging(global::System.Nullable<int> value);
        partial void PaymentTypeIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<decimal> PaymentAmountTendered {
            get {
                return this._PaymentAmountTendered;
            }
            set {
                this.PaymentAmountTenderedChanging(value);
                this.ReportPropertyChanging("PaymentAmountTendered");
                this._PaymentAmountTendered = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PaymentAmountTendered");
                this.PaymentAmountTenderedChanged();
            }
        }
        private global::System.Nullable<decimal> _PaymentAmountTendered;
        partial void PaymentAmountTenderedChanging(global::System.Nullable<decimal> value);
        partial void PaymentAmountTenderedChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<decimal> PaymentAmount {
            get {
                return this._PaymentAmount;
            }
            set {
                this.PaymentAmountChanging(value);
                this.ReportPropertyChanging("PaymentAmount");
                this._PaymentAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PaymentAmount");
                this.PaymentAmountChanged();
            }
        }
        private global::System.Nullable<decimal> _PaymentAmount;
        partial void PaymentAmountChanging(global::System.Nullable<decimal> value);
        partial void PaymentAmountChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<decimal> Refund {
            get {
                return this._Refund;
            }
            set {
                this.RefundChanging(value);
                this.ReportPropertyChanging("Refund");
                this._Refund = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Refund");
                this.RefundChanged();
            }
        }
        private global::System.Nullable<decimal> _Refund;
        partial void RefundChanging(global::System.Nullable<decimal> value);
        partial void RefundChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<decimal> Change {
            get {
                return this._Change;
            }
            set {
                this.ChangeChanging(value);
                this.ReportPropertyChanging("Change");
                this._Change = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Change");
                this.ChangeChanged();
            }
        }
        private global::System.Nullable<decimal> _Change;
        partial void ChangeChanging(global::System.Nullable<decimal> value);
        partial void ChangeChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<decimal> Overage {
            get {
                return this._Overage;
            }
            set {
                this.OverageChanging(value);
                this.ReportPropertyChanging("Overage");
                this._Overage = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Overage");
                this.OverageChanged();
            }
        }
        private global::System.Nullable<decimal> _Overage;
        partial void OverageChanging(global::System.Nullable<decimal> value);
        partial void OverageChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReferenceNumber {
            get {
                return this._ReferenceNumber;
            }
            set {
                this.ReferenceNumberChanging(value);
                this.ReportPropertyChanging("ReferenceNumber");
                this._ReferenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ReferenceNumber");
                this.ReferenceNumberChanged();
            }
        }
        private string _ReferenceNumber;
        partial void ReferenceNumberChanging(string value);
        partial void ReferenceNumberChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> FromBankID {
            get {
                return this._FromBankID;
            }
            set {
                this.FromBankIDChanging(value);
                this.ReportPropertyChanging("FromBankID");
                this._FromBankID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("FromBankID");
                this.FromBankIDChanged();
            }
        }
        private global::System.Nullable<int> _FromBankID;
        partial void FromBankIDChanging(global::System.Nullable<int> value);
        partial void FromBankIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CaseBondID {
            get {
                return this._CaseBondID;
            }
            set {
                this.CaseBondIDChanging(value);
                this.ReportPropertyChanging("CaseBondID");
                this._CaseBondID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseBondID");
                this.CaseBondIDChanged();
            }
        }
        private global::System.Nullable<int> _CaseBondID;
        partial void CaseBondIDChanging(global::System.Nullable<int> value);
        partial void CaseBondIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> RestitutionID {
            get {
                return this._RestitutionID;
            }
            set {
                this.RestitutionIDChanging(value);
                this.ReportPropertyChanging("RestitutionID");
                this._RestitutionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RestitutionID");
                this.RestitutionIDChanged();
            }
        }
        private global::System.Nullable<int> _RestitutionID;
        partial void RestitutionIDChanging(global::System.Nullable<int> value);
        partial void RestitutionIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> MasterGLID {
            get {
                return this._MasterGLID;
            }
            set {
                this.MasterGLIDChanging(value);
                this.ReportPropertyChanging("MasterGLID");
                this._MasterGLID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("MasterGLID");
                this.MasterGLIDChanged();
            }
        }
        private global::System.Nullable<int> _MasterGLID;
        partial void MasterGLIDChanging(global::System.Nullable<int> value);
        partial void MasterGLIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CashierByUserID {
            get {
                return this._CashierByUserID;
            }
            set {
                this.CashierByUserIDChanging(value);
                this.ReportPropertyChanging("CashierByUserID");
                this._CashierByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CashierByUserID");
                this.CashierByUserIDChanged();
            }
        }
        private global::System.Nullable<int> _CashierByUserID;
        partial void CashierByUserIDChanging(global::System.Nullable<int> value);
        partial void CashierByUserIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CashierDate {
            get {
                return this._CashierDate;
            }
            set {
                this.CashierDateChanging(value);
                this.ReportPropertyChanging("CashierDate");
                this._CashierDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CashierDate");
                this.CashierDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _CashierDate;
        partial void CashierDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void CashierDateChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CloseoutID {
            get {
                return this._CloseoutID;
            }
            set {
                this.CloseoutIDChanging(value);
                this.ReportPropertyChanging("CloseoutID");
                this._CloseoutID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CloseoutID");
                this.CloseoutIDChanged();
            }
        }
        private global::System.Nullable<int> _CloseoutID;
        partial void CloseoutIDChanging(global::System.Nullable<int> value);
        partial void CloseoutIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Info {
            get {
                return this._Info;
            }
            set {
                this.InfoChanging(value);
                this.ReportPropertyChanging("Info");
                this._Info = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Info");
                this.InfoChanged();
            }
        }
        private string _Info;
        partial void InfoChanging(string value);
        partial void InfoChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public byte[] CreditCardSignature {
            get {
                return global::System.Data.Objects.DataClasses.StructuralObject.GetValidValue(this._CreditCardSignature);
            }
            set {
                this.CreditCardSignatureChanging(value);
                this.ReportPropertyChanging("CreditCardSignature");
                this._CreditCardSignature = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CreditCardSignature");
                this.CreditCardSignatureChanged();
            }
        }
        private byte[] _CreditCardSignature;
        partial void CreditCardSignatureChanging(byte[] value);
        partial void CreditCardSignatureChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Status {
            get {
                return this._Status;
            }
            set {
                this.StatusChanging(value);
                this.ReportPropertyChanging("Status");
                this._Status = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Status");
                this.StatusChanged();
            }
        }
        private string _Status;
        partial void StatusChanging(string value);
        partial void StatusChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> VoidDate {
            get {
                return this._VoidDate;
            }
            set {
                this.VoidDateChanging(value);
                this.ReportPropertyChanging("VoidDate");
                this._VoidDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("VoidDate");
                this.VoidDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _VoidDate;
        partial void VoidDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void VoidDateChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> VoidByUserID {
            get {
                return this._VoidByUserID;
            }
            set {
                this.VoidByUserIDChanging(value);
                this.ReportPropertyChanging("VoidByUserID");
                this._VoidByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("VoidByUserID");
                this.VoidByUserIDChanged();
            }
        }
        private global::System.Nullable<int> _VoidByUserID;
        partial void VoidByUserIDChanging(global::System.Nullable<int> value);
        partial void VoidByUserIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> EscrowAccountID {
            get {
                return this._EscrowAccountID;
            }
            set {
                this.EscrowAccountIDChanging(value);
                this.ReportPropertyChanging("EscrowAccountID");
                this._EscrowAccountID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("EscrowAccountID");
                this.EscrowAccountIDChanged();
            }
        }
        private global::System.Nullable<int> _EscrowAccountID;
        partial void EscrowAccountIDChanging(global::System.Nullable<int> value);
        partial void EscrowAccountIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string CheckName {
            get {
                return this._CheckName;
            }
            set {
                this.CheckNameChanging(value);
                this.ReportPropertyChanging("CheckName");
                this._CheckName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CheckName");
                this.CheckNameChanged();
            }
        }
        private string _CheckName;
        partial void CheckNameChanging(string value);
        partial void CheckNameChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CheckPartyID {
            get {
                return this._CheckPartyID;
            }
            set {
                this.CheckPartyIDChanging(value);
                this.ReportPropertyChanging("CheckPartyID");
                this._CheckPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CheckPartyID");
                this.CheckPartyIDChanged();
            }
        }
        private global::System.Nullable<int> _CheckPartyID;
        partial void CheckPartyIDChanging(global::System.Nullable<int> value);
        partial void CheckPartyIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> DoNotApply {
            get {
                return this._DoNotApply;
            }
            set {
                this.DoNotApplyChanging(value);
                this.ReportPropertyChanging("DoNotApply");
                this._DoNotApply = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DoNotApply");
                this.DoNotApplyChanged();
            }
        }
        private global::System.Nullable<bool> _DoNotApply;
        partial void DoNotApplyChanging(global::System.Nullable<bool> value);
        partial void DoNotApplyChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<decimal> CreditCardFee {
            get {
                return this._CreditCardFee;
            }
            set {
                this.CreditCardFeeChanging(value);
                this.ReportPropertyChanging("CreditCardFee");
                this._CreditCardFee = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreditCardFee");
                this.CreditCardFeeChanged();
            }
        }
        private global::System.Nullable<decimal> _CreditCardFee;
        partial void CreditCardFeeChanging(global::System.Nullable<decimal> value);
        partial void CreditCardFeeChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID {
            get {
                return this._CreateByUserID;
            }
            set {
                this.CreateByUserIDChanging(value);
                this.ReportPropertyChanging("CreateByUserID");
                this._CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
                this.CreateByUserIDChanged();
            }
        }
        private global::System.Nullable<int> _CreateByUserID;
        partial void CreateByUserIDChanging(global::System.Nullable<int> value);
        partial void CreateByUserIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate {
            get {
                return this._CreateDate;
            }
            set {
                this.CreateDateChanging(value);
                this.ReportPropertyChanging("CreateDate");
                this._CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
                this.CreateDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        partial void CreateDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void CreateDateChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID {
            get {
                return this._ModifyByUserID;
            }
            set {
                this.ModifyByUserIDChanging(value);
                this.ReportPropertyChanging("ModifyByUserID");
                this._ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
                this.ModifyByUserIDChanged();
            }
        }
        private global::System.Nullable<int> _ModifyByUserID;
        partial void ModifyByUserIDChanging(global::System.Nullable<int> value);
        partial void ModifyByUserIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate {
            get {
                return this._ModifyDate;
            }
            set {
                this.ModifyDateChanging(value);
                this.ReportPropertyChanging("ModifyDate");
                this._ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
                this.ModifyDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        partial void ModifyDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void ModifyDateChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> SplitFromTransactionPaymentID {
            get {
                return this._SplitFromTransactionPaymentID;
            }
            set {
                this.SplitFromTransactionPaymentIDChanging(value);
                this.ReportPropertyChanging("SplitFromTransactionPaymentID");
                this._SplitFromTransactionPaymentID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SplitFromTransactionPaymentID");
                this.SplitFromTransactionPaymentIDChanged();
            }
        }
        private global::System.Nullable<int> _SplitFromTransactionPaymentID;
        partial void SplitFromTransactionPaymentIDChanging(global::System.Nullable<int> value);
        partial void SplitFromTransactionPaymentIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblTransactionPayment_tblTransaction", "tblTransaction")]
        public cTransaction tblTransaction {
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblTransaction", "tblTransaction").Value;
            }
            set {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblTransaction", "tblTransaction").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cTransaction> tblTransactionReference {
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblTransaction", "tblTransaction");
            }
            set {
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.InitializeRelatedReference<cTransaction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblTransaction", "tblTransaction", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblTransactionPayment_tblPaymentType", "cPaymentType")]
        public cPaymentType tblPaymentType {
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cPaymentType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblPaymentType", "cPaymentType").Value;
            }
            set {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cPaymentType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblPaymentType", "cPaymentType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cPaymentType> tblPaymentTypeReference {
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cPaymentType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblPaymentType", "cPaymentType");
            }
            set {
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.InitializeRelatedReference<cPaymentType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblTransactionPayment_tblPaymentType", "cPaymentType", value);
                }
            }
        }
    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cWarrantRequest")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cWarrantRequest : global::System.Data.Objects.DataClasses.EntityObject {
        /// <summary>
        /// Create a new cWarrantRequest object.
        /// </summary>
        /// <param name="warrantRequestID">Initial value of the WarrantRequestID property.</param>
        public static cWarrantRequest CreatecWarrantRequest(int warrantRequestID) {
            cWarrantRequest cWarrantRequest = new cWarrantRequest();
            cWarrantRequest.WarrantRequestID = warrantRequestID;
            return cWarrantRequest;
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int WarrantRequestID {
            get {
                return this._WarrantRequestID;
            }
            set {
                if ((this._WarrantRequestID != value)) {
                    this.WarrantRequestIDChanging(value);
                    this.ReportPropertyChanging("WarrantRequestID");
                    this._WarrantRequestID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("WarrantRequestID");
                    this.WarrantRequestIDChanged();
                }
            }
        }
        private int _WarrantRequestID;
        partial void WarrantRequestIDChanging(int value);
        partial void WarrantRequestIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string WarrantRequestStatus {
            get {
                return this._WarrantRequestStatus;
            }
            set {
                this.WarrantRequestStatusChanging(value);
                this.ReportPropertyChanging("WarrantRequestStatus");
                this._WarrantRequestStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("WarrantRequestStatus");
                this.WarrantRequestStatusChanged();
            }
        }
        private string _WarrantRequestStatus;
        partial void WarrantRequestStatusChanging(string value);
        partial void WarrantRequestStatusChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate {
            get {
                return this._CreateDate;
            }
            set {
                this.CreateDateChanging(value);
                this.ReportPropertyChanging("CreateDate");
                this._CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
                this.CreateDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        partial void CreateDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void CreateDateChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID {
            get {
                return this._CreateByUserID;
            }
            set {
                this.CreateByUserIDChanging(value);
                this.ReportPropertyChanging("CreateByUserID");
                this._CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
                this.CreateByUserIDChanged();
            }
        }
        private global::System.Nullable<int> _CreateByUserID;
        partial void CreateByUserIDChanging(global::System.Nullable<int> value);
        partial void CreateByUserIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate {
            get {
                return this._ModifyDate;
            }
            set {
                this.ModifyDateChanging(value);
                this.ReportPropertyChanging("ModifyDate");
                this._ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
                this.ModifyDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        partial void ModifyDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void ModifyDateChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID {
            get {
                return this._ModifyByUserID;
            }
            set {
                this.ModifyByUserIDChanging(value);
                this.ReportPropertyChanging("ModifyByUserID");
                this._ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
                this.ModifyByUserIDChanged();
            }
        }
        private global::System.Nullable<int> _ModifyByUserID;
        partial void ModifyByUserIDChanging(global::System.Nullable<int> value);
        partial void ModifyByUserIDChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReceivedXML {
            get {
                return this._ReceivedXML;
            }
            set {
                this.ReceivedXMLChanging(value);
                this.ReportPropertyChanging("ReceivedXML");
                this._ReceivedXML = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ReceivedXML");
                this.ReceivedXMLChanged();
            }
        }
        private string _ReceivedXML;
        partial void ReceivedXMLChanging(string value);
        partial void ReceivedXMLChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string WarrantNumber {
            get {
                return this._WarrantNumber;
            }
            set {
                this.WarrantNumberChanging(value);
                this.ReportPropertyChanging("WarrantNumber");
                this._WarrantNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("WarrantNumber");
                this.WarrantNumberChanged();
            }
        }
        private string _WarrantNumber;
        partial void WarrantNumberChanging(string value);
        partial void WarrantNumberChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Errors {
            get {
                return this._Errors;
            }
            set {
                this.ErrorsChanging(value);
                this.ReportPropertyChanging("Errors");
                this._Errors = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Errors");
                this.ErrorsChanged();
            }
        }
        private string _Errors;
        partial void ErrorsChanging(string value);
        partial void ErrorsChanged();
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblWarrantRequestDetail_tblWarrantRequest", "tblWarrantRequestDetail")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cWarrantRequestDetail> WarrantRequestDetails {
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedCollection<cWarrantRequestDetail>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblWarrantRequest", "tblWarrantRequestDetail");
            }
            set {
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.InitializeRelatedCollection<cWarrantRequestDetail>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblWarrantRequest", "tblWarrantRequestDetail", value);
                }
            }
        }
    }
    #endregion
    
}
