namespace Benchmark.Data.ElectronicServiceListService {
    using System.Xml.Serialization;
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Messages")]
    public partial class GetElectronicServiceListCasesRequestType: BaseRequestType {
        
        private int filerIdField;
        
        private string logonNameField;
        
        private string passWordField;
        
        private bool includeExtendedInformationField;
        
        private int? organizationIdField;
        
        private bool organizationIdFieldSpecified;
        
        private string caseStyleField;
        
        private string caseSpecificEmailAddressField;
        
        private bool? usingProfileEmailAddressForServiceField;
        
        private bool usingProfileEmailAddressForServiceFieldSpecified;
        
        private bool? usingCaseSpecificEmailAddressForServiceField;
        
        private bool usingCaseSpecificEmailAddressForServiceFieldSpecified;
        
        private bool? notReceivingServiceField;
        
        private bool notReceivingServiceFieldSpecified;
        
        private bool? bounceBacksReceivedField;
        
        private bool bounceBacksReceivedFieldSpecified;
        
        private bool? showOnMyCasesField;
        
        private bool showOnMyCasesFieldSpecified;
        
        private int skipField;
        
        private int takeField;
        
        private int pageSizeField;
        
        private int pageField;
        
        private string courtCaseNumberField;
        
        private int? filerOrganizationIdField;
        
        private short? divisionIdField;
        
        private bool divisionIdFieldSpecified;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public int FilerId {
            get {
                return this.filerIdField;
            }
            set {
                this.filerIdField = value;
                this.RaisePropertyChanged("FilerId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string LogonName {
            get {
                return this.logonNameField;
            }
            set {
                this.logonNameField = value;
                this.RaisePropertyChanged("LogonName");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string PassWord {
            get {
                return this.passWordField;
            }
            set {
                this.passWordField = value;
                this.RaisePropertyChanged("PassWord");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public bool IncludeExtendedInformation {
            get {
                return this.includeExtendedInformationField;
            }
            set {
                this.includeExtendedInformationField = value;
                this.RaisePropertyChanged("IncludeExtendedInformation");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=4)]
        public int? OrganizationId {
            get {
                return this.organizationIdField;
            }
            set {
                this.organizationIdField = value;
                this.RaisePropertyChanged("OrganizationId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool OrganizationIdSpecified {
            get {
                return this.organizationIdFieldSpecified;
            }
            set {
                this.organizationIdFieldSpecified = value;
                this.RaisePropertyChanged("OrganizationIdSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=5)]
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
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=6)]
        public string CaseSpecificEmailAddress {
            get {
                return this.caseSpecificEmailAddressField;
            }
            set {
                this.caseSpecificEmailAddressField = value;
                this.RaisePropertyChanged("CaseSpecificEmailAddress");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=7)]
        public bool? UsingProfileEmailAddressForService {
            get {
                return this.usingProfileEmailAddressForServiceField;
            }
            set {
                this.usingProfileEmailAddressForServiceField = value;
                this.RaisePropertyChanged("UsingProfileEmailAddressForService");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool UsingProfileEmailAddressForServiceSpecified {
            get {
                return this.usingProfileEmailAddressForServiceFieldSpecified;
            }
            set {
                this.usingProfileEmailAddressForServiceFieldSpecified = value;
                this.RaisePropertyChanged("UsingProfileEmailAddressForServiceSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=8)]
        public bool? UsingCaseSpecificEmailAddressForService {
            get {
                return this.usingCaseSpecificEmailAddressForServiceField;
            }
            set {
                this.usingCaseSpecificEmailAddressForServiceField = value;
                this.RaisePropertyChanged("UsingCaseSpecificEmailAddressForService");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool UsingCaseSpecificEmailAddressForServiceSpecified {
            get {
                return this.usingCaseSpecificEmailAddressForServiceFieldSpecified;
            }
            set {
                this.usingCaseSpecificEmailAddressForServiceFieldSpecified = value;
                this.RaisePropertyChanged("UsingCaseSpecificEmailAddressForServiceSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=9)]
        public bool? NotReceivingService {
            get {
                return this.notReceivingServiceField;
            }
            set {
                this.notReceivingServiceField = value;
                this.RaisePropertyChanged("NotReceivingService");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool NotReceivingServiceSpecified {
            get {
                return this.notReceivingServiceFieldSpecified;
            }
            set {
                this.notReceivingServiceFieldSpecified = value;
                this.RaisePropertyChanged("NotReceivingServiceSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=10)]
        public bool? BounceBacksReceived {
            get {
                return this.bounceBacksReceivedField;
            }
            set {
                this.bounceBacksReceivedField = value;
                this.RaisePropertyChanged("BounceBacksReceived");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool BounceBacksReceivedSpecified {
            get {
                return this.bounceBacksReceivedFieldSpecified;
            }
            set {
                this.bounceBacksReceivedFieldSpecified = value;
                this.RaisePropertyChanged("BounceBacksReceivedSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=11)]
        public bool? ShowOnMyCases {
            get {
                return this.showOnMyCasesField;
            }
            set {
                this.showOnMyCasesField = value;
                this.RaisePropertyChanged("ShowOnMyCases");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ShowOnMyCasesSpecified {
            get {
                return this.showOnMyCasesFieldSpecified;
            }
            set {
                this.showOnMyCasesFieldSpecified = value;
                this.RaisePropertyChanged("ShowOnMyCasesSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public int Skip {
            get {
                return this.skipField;
            }
            set {
                this.skipField = value;
                this.RaisePropertyChanged("Skip");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public int Take {
            get {
                return this.takeField;
            }
            set {
                this.takeField = value;
                this.RaisePropertyChanged("Take");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=14)]
        public int PageSize {
            get {
                return this.pageSizeField;
            }
            set {
                this.pageSizeField = value;
                this.RaisePropertyChanged("PageSize");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=15)]
        public int Page {
            get {
                return this.pageField;
            }
            set {
                this.pageField = value;
                this.RaisePropertyChanged("Page");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=16)]
        public string CourtCaseNumber {
            get {
                return this.courtCaseNumberField;
            }
            set {
                this.courtCaseNumberField = value;
                this.RaisePropertyChanged("CourtCaseNumber");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=17)]
        public int? FilerOrganizationId {
            get {
                return this.filerOrganizationIdField;
            }
            set {
                this.filerOrganizationIdField = value;
                this.RaisePropertyChanged("FilerOrganizationId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=18)]
        public short? DivisionId {
            get {
                return this.divisionIdField;
            }
            set {
                this.divisionIdField = value;
                this.RaisePropertyChanged("DivisionId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DivisionIdSpecified {
            get {
                return this.divisionIdFieldSpecified;
            }
            set {
                this.divisionIdFieldSpecified = value;
                this.RaisePropertyChanged("DivisionIdSpecified");
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetElectronicServiceListCasesRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(AddNEFFailureRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(UpdateServiceListsRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RemoveEmailAddressFromBouncedListRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RemovalRequestReceivedRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SearchBouncedEmailAddressRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(UpdateNEFFailureRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetNEFFailureToProcesRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(UpdateElectronicServiceListCaseRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetElectronicServiceListCaseRequestType))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.callelio.com/Common/DataContracts")]
    public partial class BaseRequestType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string applicationIDField;
        
        private string applicationNameField;
        
        private int userIDField;
        
        private System.DateTime requestTimeField;
        
        private string clientIPField;
        
        private int userOrganizationIDField;
        
        private System.Xml.Serialization.XmlSerializerNamespaces namespacesField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string ApplicationID {
            get {
                return this.applicationIDField;
            }
            set {
                this.applicationIDField = value;
                this.RaisePropertyChanged("ApplicationID");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string ApplicationName {
            get {
                return this.applicationNameField;
            }
            set {
                this.applicationNameField = value;
                this.RaisePropertyChanged("ApplicationName");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public int UserID {
            get {
                return this.userIDField;
            }
            set {
                this.userIDField = value;
                this.RaisePropertyChanged("UserID");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public System.DateTime RequestTime {
            get {
                return this.requestTimeField;
            }
            set {
                this.requestTimeField = value;
                this.RaisePropertyChanged("RequestTime");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string ClientIP {
            get {
                return this.clientIPField;
            }
            set {
                this.clientIPField = value;
                this.RaisePropertyChanged("ClientIP");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("UserOrganizationID", Order=5)]
        public int UserOrganizationID {
            get {
                return this.userOrganizationIDField;
            }
            set {
                this.userOrganizationIDField = value;
                this.RaisePropertyChanged("UserOrganizationID");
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
        
        /// <remarks/>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        /// <remarks/>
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Schemas")]
    public partial class BouncedEmailAddressDetailType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private long idField;
        
        private System.DateTime bouncedDateField;
        
        private string uCNField;
        
        private string subjectField;
        
        private long? requestIdField;
        
        private bool requestIdFieldSpecified;
        
        private long? mailIdField;
        
        private bool mailIdFieldSpecified;
        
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
        public System.DateTime BouncedDate {
            get {
                return this.bouncedDateField;
            }
            set {
                this.bouncedDateField = value;
                this.RaisePropertyChanged("BouncedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=2)]
        public string UCN {
            get {
                return this.uCNField;
            }
            set {
                this.uCNField = value;
                this.RaisePropertyChanged("UCN");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=3)]
        public string Subject {
            get {
                return this.subjectField;
            }
            set {
                this.subjectField = value;
                this.RaisePropertyChanged("Subject");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=4)]
        public long? RequestId {
            get {
                return this.requestIdField;
            }
            set {
                this.requestIdField = value;
                this.RaisePropertyChanged("RequestId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool RequestIdSpecified {
            get {
                return this.requestIdFieldSpecified;
            }
            set {
                this.requestIdFieldSpecified = value;
                this.RaisePropertyChanged("RequestIdSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=5)]
        public long? MailId {
            get {
                return this.mailIdField;
            }
            set {
                this.mailIdField = value;
                this.RaisePropertyChanged("MailId");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool MailIdSpecified {
            get {
                return this.mailIdFieldSpecified;
            }
            set {
                this.mailIdFieldSpecified = value;
                this.RaisePropertyChanged("MailIdSpecified");
            }
        }
        
        /// <remarks/>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        /// <remarks/>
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.Elderex.com/Courts/ElectronicService/Schemas")]
    public partial class BouncedEmailAddressType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private long idField;
        
        private string emailAddressField;
        
        private System.DateTime creationDateField;
        
        private bool canSendField;
        
        private System.DateTime lastBouncedDateField;
        
        private System.DateTime? lastClearedDateField;
        
        private bool lastClearedDateFieldSpecified;
        
        private BouncedEmailAddressDetailType[] detailsField;
        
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
        public string EmailAddress {
            get {
                return this.emailAddressField;
            }
            set {
                this.emailAddressField = value;
                this.RaisePropertyChanged("EmailAddress");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public bool CanSend {
            get {
                return this.canSendField;
            }
            set {
                this.canSendField = value;
                this.RaisePropertyChanged("CanSend");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public System.DateTime LastBouncedDate {
            get {
                return this.lastBouncedDateField;
            }
            set {
                this.lastBouncedDateField = value;
                this.RaisePropertyChanged("LastBouncedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=5)]
        public System.DateTime? LastClearedDate {
            get {
                return this.lastClearedDateField;
            }
            set {
                this.lastClearedDateField = value;
                this.RaisePropertyChanged("LastClearedDate");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool LastClearedDateSpecified {
            get {
                return this.lastClearedDateFieldSpecified;
            }
            set {
                this.lastClearedDateFieldSpecified = value;
                this.RaisePropertyChanged("LastClearedDateSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Details", Order=6)]
        public BouncedEmailAddressDetailType[] Details {
            get {
                return this.detailsField;
            }
            set {
                this.detailsField = value;
                this.RaisePropertyChanged("Details");
            }
        }
        
        /// <remarks/>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        /// <remarks/>
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
