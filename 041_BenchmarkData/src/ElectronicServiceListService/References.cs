namespace Benchmark.Data.ElectronicServiceListService {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Schemas")]
    public partial class FilerCaseListType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private long idField;
        
        private string uniformCaseNumberField;
        
        private string clerkCaseNumberField;
        
        private System.DateTime creationDateField;
        
        private int organizationIdField;
        
        private string organizationField;
        
        private string caseStyleField;
        
        private string caseTypeField;
        
        private string remarksField;
        
        private bool activeField;
        
        private bool showOnMyCasesField;
        
        private bool useProfileInformationForServiceField;
        
        private bool useCaseSpecificInformationForServiceField;
        
        private string primaryEmailAddressField;
        
        private string alternateEmailAddress1Field;
        
        private string alternateEmailAddress2Field;
        
        private System.Nullable<bool> primaryEmailAddressBouncedField;
        
        private bool primaryEmailAddressBouncedFieldSpecified;
        
        private System.Nullable<System.DateTime> primaryEmailAddressLastBouncedDateField;
        
        private bool primaryEmailAddressLastBouncedDateFieldSpecified;
        
        private System.Nullable<System.DateTime> primaryEmailAddressLastClearedDateField;
        
        private bool primaryEmailAddressLastClearedDateFieldSpecified;
        
        private System.Nullable<bool> alternateEmailAddress1BouncedField;
        
        private bool alternateEmailAddress1BouncedFieldSpecified;
        
        private System.Nullable<System.DateTime> alternateEmailAddress1LastBouncedDateField;
        
        private bool alternateEmailAddress1LastBouncedDateFieldSpecified;
        
        private System.Nullable<System.DateTime> alternateEmailAddress1LastClearedDateField;
        
        private bool alternateEmailAddress1LastClearedDateFieldSpecified;
        
        private System.Nullable<bool> alternateEmailAddress2BouncedField;
        
        private bool alternateEmailAddress2BouncedFieldSpecified;
        
        private System.Nullable<System.DateTime> alternateEmailAddress2LastBouncedDateField;
        
        private bool alternateEmailAddress2LastBouncedDateFieldSpecified;
        
        private System.Nullable<System.DateTime> alternateEmailAddress2LastClearedDateField;
        
        private bool alternateEmailAddress2LastClearedDateFieldSpecified;
        
        private System.Nullable<short> divisionIdField;
        
        private string divisionField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public long Id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
                this.RaisePropertyChanged("Id");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string UniformCaseNumber {
            get {
                return this.uniformCaseNumberField;
            }
            set {
                this.uniformCaseNumberField = value;
                this.RaisePropertyChanged("UniformCaseNumber");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string ClerkCaseNumber {
            get {
                return this.clerkCaseNumberField;
            }
            set {
                this.clerkCaseNumberField = value;
                this.RaisePropertyChanged("ClerkCaseNumber");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public System.DateTime CreationDate {
            get {
                return this.creationDateField;
            }
            set {
                this.creationDateField = value;
                this.RaisePropertyChanged("CreationDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public int OrganizationId {
            get {
                return this.organizationIdField;
            }
            set {
                this.organizationIdField = value;
                this.RaisePropertyChanged("OrganizationId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string Organization {
            get {
                return this.organizationField;
            }
            set {
                this.organizationField = value;
                this.RaisePropertyChanged("Organization");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string CaseStyle {
            get {
                return this.caseStyleField;
            }
            set {
                this.caseStyleField = value;
                this.RaisePropertyChanged("CaseStyle");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public string CaseType {
            get {
                return this.caseTypeField;
            }
            set {
                this.caseTypeField = value;
                this.RaisePropertyChanged("CaseType");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string Remarks {
            get {
                return this.remarksField;
            }
            set {
                this.remarksField = value;
                this.RaisePropertyChanged("Remarks");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public bool Active {
            get {
                return this.activeField;
            }
            set {
                this.activeField = value;
                this.RaisePropertyChanged("Active");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public bool ShowOnMyCases {
            get {
                return this.showOnMyCasesField;
            }
            set {
                this.showOnMyCasesField = value;
                this.RaisePropertyChanged("ShowOnMyCases");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public bool UseProfileInformationForService {
            get {
                return this.useProfileInformationForServiceField;
            }
            set {
                this.useProfileInformationForServiceField = value;
                this.RaisePropertyChanged("UseProfileInformationForService");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public bool UseCaseSpecificInformationForService {
            get {
                return this.useCaseSpecificInformationForServiceField;
            }
            set {
                this.useCaseSpecificInformationForServiceField = value;
                this.RaisePropertyChanged("UseCaseSpecificInformationForService");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string PrimaryEmailAddress {
            get {
                return this.primaryEmailAddressField;
            }
            set {
                this.primaryEmailAddressField = value;
                this.RaisePropertyChanged("PrimaryEmailAddress");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=14)]
        public string AlternateEmailAddress1 {
            get {
                return this.alternateEmailAddress1Field;
            }
            set {
                this.alternateEmailAddress1Field = value;
                this.RaisePropertyChanged("AlternateEmailAddress1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=15)]
        public string AlternateEmailAddress2 {
            get {
                return this.alternateEmailAddress2Field;
            }
            set {
                this.alternateEmailAddress2Field = value;
                this.RaisePropertyChanged("AlternateEmailAddress2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=16)]
        public System.Nullable<bool> PrimaryEmailAddressBounced {
            get {
                return this.primaryEmailAddressBouncedField;
            }
            set {
                this.primaryEmailAddressBouncedField = value;
                this.RaisePropertyChanged("PrimaryEmailAddressBounced");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PrimaryEmailAddressBouncedSpecified {
            get {
                return this.primaryEmailAddressBouncedFieldSpecified;
            }
            set {
                this.primaryEmailAddressBouncedFieldSpecified = value;
                this.RaisePropertyChanged("PrimaryEmailAddressBouncedSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=17)]
        public System.Nullable<System.DateTime> PrimaryEmailAddressLastBouncedDate {
            get {
                return this.primaryEmailAddressLastBouncedDateField;
            }
            set {
                this.primaryEmailAddressLastBouncedDateField = value;
                this.RaisePropertyChanged("PrimaryEmailAddressLastBouncedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PrimaryEmailAddressLastBouncedDateSpecified {
            get {
                return this.primaryEmailAddressLastBouncedDateFieldSpecified;
            }
            set {
                this.primaryEmailAddressLastBouncedDateFieldSpecified = value;
                this.RaisePropertyChanged("PrimaryEmailAddressLastBouncedDateSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=18)]
        public System.Nullable<System.DateTime> PrimaryEmailAddressLastClearedDate {
            get {
                return this.primaryEmailAddressLastClearedDateField;
            }
            set {
                this.primaryEmailAddressLastClearedDateField = value;
                this.RaisePropertyChanged("PrimaryEmailAddressLastClearedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PrimaryEmailAddressLastClearedDateSpecified {
            get {
                return this.primaryEmailAddressLastClearedDateFieldSpecified;
            }
            set {
                this.primaryEmailAddressLastClearedDateFieldSpecified = value;
                this.RaisePropertyChanged("PrimaryEmailAddressLastClearedDateSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=19)]
        public System.Nullable<bool> AlternateEmailAddress1Bounced {
            get {
                return this.alternateEmailAddress1BouncedField;
            }
            set {
                this.alternateEmailAddress1BouncedField = value;
                this.RaisePropertyChanged("AlternateEmailAddress1Bounced");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AlternateEmailAddress1BouncedSpecified {
            get {
                return this.alternateEmailAddress1BouncedFieldSpecified;
            }
            set {
                this.alternateEmailAddress1BouncedFieldSpecified = value;
                this.RaisePropertyChanged("AlternateEmailAddress1BouncedSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=20)]
        public System.Nullable<System.DateTime> AlternateEmailAddress1LastBouncedDate {
            get {
                return this.alternateEmailAddress1LastBouncedDateField;
            }
            set {
                this.alternateEmailAddress1LastBouncedDateField = value;
                this.RaisePropertyChanged("AlternateEmailAddress1LastBouncedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AlternateEmailAddress1LastBouncedDateSpecified {
            get {
                return this.alternateEmailAddress1LastBouncedDateFieldSpecified;
            }
            set {
                this.alternateEmailAddress1LastBouncedDateFieldSpecified = value;
                this.RaisePropertyChanged("AlternateEmailAddress1LastBouncedDateSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=21)]
        public System.Nullable<System.DateTime> AlternateEmailAddress1LastClearedDate {
            get {
                return this.alternateEmailAddress1LastClearedDateField;
            }
            set {
                this.alternateEmailAddress1LastClearedDateField = value;
                this.RaisePropertyChanged("AlternateEmailAddress1LastClearedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AlternateEmailAddress1LastClearedDateSpecified {
            get {
                return this.alternateEmailAddress1LastClearedDateFieldSpecified;
            }
            set {
                this.alternateEmailAddress1LastClearedDateFieldSpecified = value;
                this.RaisePropertyChanged("AlternateEmailAddress1LastClearedDateSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=22)]
        public System.Nullable<bool> AlternateEmailAddress2Bounced {
            get {
                return this.alternateEmailAddress2BouncedField;
            }
            set {
                this.alternateEmailAddress2BouncedField = value;
                this.RaisePropertyChanged("AlternateEmailAddress2Bounced");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AlternateEmailAddress2BouncedSpecified {
            get {
                return this.alternateEmailAddress2BouncedFieldSpecified;
            }
            set {
                this.alternateEmailAddress2BouncedFieldSpecified = value;
                this.RaisePropertyChanged("AlternateEmailAddress2BouncedSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=23)]
        public System.Nullable<System.DateTime> AlternateEmailAddress2LastBouncedDate {
            get {
                return this.alternateEmailAddress2LastBouncedDateField;
            }
            set {
                this.alternateEmailAddress2LastBouncedDateField = value;
                this.RaisePropertyChanged("AlternateEmailAddress2LastBouncedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AlternateEmailAddress2LastBouncedDateSpecified {
            get {
                return this.alternateEmailAddress2LastBouncedDateFieldSpecified;
            }
            set {
                this.alternateEmailAddress2LastBouncedDateFieldSpecified = value;
                this.RaisePropertyChanged("AlternateEmailAddress2LastBouncedDateSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=24)]
        public System.Nullable<System.DateTime> AlternateEmailAddress2LastClearedDate {
            get {
                return this.alternateEmailAddress2LastClearedDateField;
            }
            set {
                this.alternateEmailAddress2LastClearedDateField = value;
                this.RaisePropertyChanged("AlternateEmailAddress2LastClearedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AlternateEmailAddress2LastClearedDateSpecified {
            get {
                return this.alternateEmailAddress2LastClearedDateFieldSpecified;
            }
            set {
                this.alternateEmailAddress2LastClearedDateFieldSpecified = value;
                this.RaisePropertyChanged("AlternateEmailAddress2LastClearedDateSpecified");
            }
        }
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=25)]
        public System.Nullable<short> DivisionId {
            get {
                return this.divisionIdField;
            }
            set {
                this.divisionIdField = value;
                this.RaisePropertyChanged("DivisionId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=26)]
        public string Division {
            get {
                return this.divisionField;
            }
            set {
                this.divisionField = value;
                this.RaisePropertyChanged("Division");
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(AddNEFFailureResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(UpdateServiceListsResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RemoveEmailAddressFromBouncedListResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RemovalRequestReceivedResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SearchBouncedEmailAddressResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(UpdateNEFFailureResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetNEFFailureToProcesResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(UpdateElectronicServiceListCaseResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetElectronicServiceListCaseResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetElectronicServiceListCasesResponseType))]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.callelio.com/Common/DataContracts")]
    public partial class BaseResponseType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string[] errorsField;
        
        private string[] warningsField;
        
        private bool operationSuccessfulField;
        
        private System.DateTime responseTimeField;
        
        private System.Xml.Serialization.XmlSerializerNamespaces namespacesField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Errors", Order=0)]
        public string[] Errors {
            get {
                return this.errorsField;
            }
            set {
                this.errorsField = value;
                this.RaisePropertyChanged("Errors");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Warnings", Order=1)]
        public string[] Warnings {
            get {
                return this.warningsField;
            }
            set {
                this.warningsField = value;
                this.RaisePropertyChanged("Warnings");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public bool OperationSuccessful {
            get {
                return this.operationSuccessfulField;
            }
            set {
                this.operationSuccessfulField = value;
                this.RaisePropertyChanged("OperationSuccessful");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public System.DateTime ResponseTime {
            get {
                return this.responseTimeField;
            }
            set {
                this.responseTimeField = value;
                this.RaisePropertyChanged("ResponseTime");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlNamespaceDeclarationsAttribute()]
        public System.Xml.Serialization.XmlSerializerNamespaces namespaces {
            get {
                return this.namespacesField;
            }
            set {
                this.namespacesField = value;
                this.RaisePropertyChanged("namespaces");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class AddNEFFailureResponseType : BaseResponseType {
        
        private long failedNEFIDField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public long FailedNEFID {
            get {
                return this.failedNEFIDField;
            }
            set {
                this.failedNEFIDField = value;
                this.RaisePropertyChanged("FailedNEFID");
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class SearchBouncedEmailAddressResponseType : BaseResponseType {
        
        private BouncedEmailAddressType[] bouncedEmailAddressField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("BouncedEmailAddress", IsNullable=true, Order=0)]
        public BouncedEmailAddressType[] BouncedEmailAddress {
            get {
                return this.bouncedEmailAddressField;
            }
            set {
                this.bouncedEmailAddressField = value;
                this.RaisePropertyChanged("BouncedEmailAddress");
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class GetNEFFailureToProcesResponseType : BaseResponseType {
        
        private NEFFailureType failedNEFField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public NEFFailureType FailedNEF {
            get {
                return this.failedNEFField;
            }
            set {
                this.failedNEFField = value;
                this.RaisePropertyChanged("FailedNEF");
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Schemas")]
    public partial class NEFFailureType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private long idField;
        
        private int mailIdField;
        
        private long requestIdField;
        
        private string uniformCaseNumberField;
        
        private string caseStyleField;
        
        private string failedRecipientEmailAddressesField;
        
        private short statusField;
        
        private System.DateTime creationDateField;
        
        private System.Nullable<System.DateTime> processedDateField;
        
        private bool processedDateFieldSpecified;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public long Id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
                this.RaisePropertyChanged("Id");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public int MailId {
            get {
                return this.mailIdField;
            }
            set {
                this.mailIdField = value;
                this.RaisePropertyChanged("MailId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public long RequestId {
            get {
                return this.requestIdField;
            }
            set {
                this.requestIdField = value;
                this.RaisePropertyChanged("RequestId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string UniformCaseNumber {
            get {
                return this.uniformCaseNumberField;
            }
            set {
                this.uniformCaseNumberField = value;
                this.RaisePropertyChanged("UniformCaseNumber");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string CaseStyle {
            get {
                return this.caseStyleField;
            }
            set {
                this.caseStyleField = value;
                this.RaisePropertyChanged("CaseStyle");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string FailedRecipientEmailAddresses {
            get {
                return this.failedRecipientEmailAddressesField;
            }
            set {
                this.failedRecipientEmailAddressesField = value;
                this.RaisePropertyChanged("FailedRecipientEmailAddresses");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public short Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
                this.RaisePropertyChanged("Status");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public System.DateTime CreationDate {
            get {
                return this.creationDateField;
            }
            set {
                this.creationDateField = value;
                this.RaisePropertyChanged("CreationDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=8)]
        public System.Nullable<System.DateTime> ProcessedDate {
            get {
                return this.processedDateField;
            }
            set {
                this.processedDateField = value;
                this.RaisePropertyChanged("ProcessedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ProcessedDateSpecified {
            get {
                return this.processedDateFieldSpecified;
            }
            set {
                this.processedDateFieldSpecified = value;
                this.RaisePropertyChanged("ProcessedDateSpecified");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class GetElectronicServiceListCaseResponseType : BaseResponseType {
        
        private CaseType electronicServiceListCaseField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public CaseType ElectronicServiceListCase {
            get {
                return this.electronicServiceListCaseField;
            }
            set {
                this.electronicServiceListCaseField = value;
                this.RaisePropertyChanged("ElectronicServiceListCase");
            }
        }
    }
}
