namespace Benchmark.Data.ElectronicServiceListService {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.eservice-schemas.example/Courts/ElectronicService/Schemas")]
    public class CaseType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private long idField;
        
        private string uniformCaseNumberField;
        
        private string clerkCaseNumberField;
        
        private System.DateTime creationDateField;
        
        private int organizationIdField;
        
        private string organizationField;
        
        private int lastUpdatedUserIdField;
        
        private string lastUpdatedUserField;
        
        private System.DateTime lastUpdatedTimeField;
        
        private string caseStyleField;
        
        private string caseTypeDescriptionField;
        
        private string remarksField;
        
        private FilerType[] filersField;
        
        private FilingType[] filingsField;
        
        private System.Nullable<short> divisionIdField;
        
        private string divisionField;
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public int LastUpdatedUserId {
            get {
                return this.lastUpdatedUserIdField;
            }
            set {
                this.lastUpdatedUserIdField = value;
                this.RaisePropertyChanged("LastUpdatedUserId");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public string LastUpdatedUser {
            get {
                return this.lastUpdatedUserField;
            }
            set {
                this.lastUpdatedUserField = value;
                this.RaisePropertyChanged("LastUpdatedUser");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public System.DateTime LastUpdatedTime {
            get {
                return this.lastUpdatedTimeField;
            }
            set {
                this.lastUpdatedTimeField = value;
                this.RaisePropertyChanged("LastUpdatedTime");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public string CaseStyle {
            get {
                return this.caseStyleField;
            }
            set {
                this.caseStyleField = value;
                this.RaisePropertyChanged("CaseStyle");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string CaseTypeDescription {
            get {
                return this.caseTypeDescriptionField;
            }
            set {
                this.caseTypeDescriptionField = value;
                this.RaisePropertyChanged("CaseTypeDescription");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public string Remarks {
            get {
                return this.remarksField;
            }
            set {
                this.remarksField = value;
                this.RaisePropertyChanged("Remarks");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Filers", Order=12)]
        public FilerType[] Filers {
            get {
                return this.filersField;
            }
            set {
                this.filersField = value;
                this.RaisePropertyChanged("Filers");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Filings", Order=13)]
        public FilingType[] Filings {
            get {
                return this.filingsField;
            }
            set {
                this.filingsField = value;
                this.RaisePropertyChanged("Filings");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=14)]
        public System.Nullable<short> DivisionId {
            get {
                return this.divisionIdField;
            }
            set {
                this.divisionIdField = value;
                this.RaisePropertyChanged("DivisionId");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=15)]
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.eservice-schemas.example/Courts/ElectronicService/Schemas")]
    public class FilerType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int ePortalUserIdField;
        
        private string nameField;
        
        private bool useProfileInformationForServiceField;
        
        private bool activeField;
        
        private string primaryEmailAddressField;
        
        private string alternateEmailAddress1Field;
        
        private string alternateEmailAddress2Field;
        
        private int lastUpdatedUserIdField;
        
        private string lastUpdatedUserField;
        
        private System.DateTime lastUpdatedTimeField;
        
        private OtherServiceRecipientType[] otherServiceRecipientsField;
        
        private bool showOnMyCasesField;
        
        private string barNumberField;
        
        private string statusField;
        
        private string affiliationField;
        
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
        
        private short userTypeCodeField;
        
        private string userTypeField;
        
        private int eportalUserOrganizationIdField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public int EPortalUserId {
            get {
                return this.ePortalUserIdField;
            }
            set {
                this.ePortalUserIdField = value;
                this.RaisePropertyChanged("EPortalUserId");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
                this.RaisePropertyChanged("Name");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public bool UseProfileInformationForService {
            get {
                return this.useProfileInformationForServiceField;
            }
            set {
                this.useProfileInformationForServiceField = value;
                this.RaisePropertyChanged("UseProfileInformationForService");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public bool Active {
            get {
                return this.activeField;
            }
            set {
                this.activeField = value;
                this.RaisePropertyChanged("Active");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string PrimaryEmailAddress {
            get {
                return this.primaryEmailAddressField;
            }
            set {
                this.primaryEmailAddressField = value;
                this.RaisePropertyChanged("PrimaryEmailAddress");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string AlternateEmailAddress1 {
            get {
                return this.alternateEmailAddress1Field;
            }
            set {
                this.alternateEmailAddress1Field = value;
                this.RaisePropertyChanged("AlternateEmailAddress1");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string AlternateEmailAddress2 {
            get {
                return this.alternateEmailAddress2Field;
            }
            set {
                this.alternateEmailAddress2Field = value;
                this.RaisePropertyChanged("AlternateEmailAddress2");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public int LastUpdatedUserId {
            get {
                return this.lastUpdatedUserIdField;
            }
            set {
                this.lastUpdatedUserIdField = value;
                this.RaisePropertyChanged("LastUpdatedUserId");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string LastUpdatedUser {
            get {
                return this.lastUpdatedUserField;
            }
            set {
                this.lastUpdatedUserField = value;
                this.RaisePropertyChanged("LastUpdatedUser");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public System.DateTime LastUpdatedTime {
            get {
                return this.lastUpdatedTimeField;
            }
            set {
                this.lastUpdatedTimeField = value;
                this.RaisePropertyChanged("LastUpdatedTime");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("OtherServiceRecipients", Order=10)]
        public OtherServiceRecipientType[] OtherServiceRecipients {
            get {
                return this.otherServiceRecipientsField;
            }
            set {
                this.otherServiceRecipientsField = value;
                this.RaisePropertyChanged("OtherServiceRecipients");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public bool ShowOnMyCases {
            get {
                return this.showOnMyCasesField;
            }
            set {
                this.showOnMyCasesField = value;
                this.RaisePropertyChanged("ShowOnMyCases");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public string BarNumber {
            get {
                return this.barNumberField;
            }
            set {
                this.barNumberField = value;
                this.RaisePropertyChanged("BarNumber");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
                this.RaisePropertyChanged("Status");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=14)]
        public string Affiliation {
            get {
                return this.affiliationField;
            }
            set {
                this.affiliationField = value;
                this.RaisePropertyChanged("Affiliation");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=15)]
        public System.Nullable<bool> PrimaryEmailAddressBounced {
            get {
                return this.primaryEmailAddressBouncedField;
            }
            set {
                this.primaryEmailAddressBouncedField = value;
                this.RaisePropertyChanged("PrimaryEmailAddressBounced");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=16)]
        public System.Nullable<System.DateTime> PrimaryEmailAddressLastBouncedDate {
            get {
                return this.primaryEmailAddressLastBouncedDateField;
            }
            set {
                this.primaryEmailAddressLastBouncedDateField = value;
                this.RaisePropertyChanged("PrimaryEmailAddressLastBouncedDate");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=17)]
        public System.Nullable<System.DateTime> PrimaryEmailAddressLastClearedDate {
            get {
                return this.primaryEmailAddressLastClearedDateField;
            }
            set {
                this.primaryEmailAddressLastClearedDateField = value;
                this.RaisePropertyChanged("PrimaryEmailAddressLastClearedDate");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=18)]
        public System.Nullable<bool> AlternateEmailAddress1Bounced {
            get {
                return this.alternateEmailAddress1BouncedField;
            }
            set {
                this.alternateEmailAddress1BouncedField = value;
                this.RaisePropertyChanged("AlternateEmailAddress1Bounced");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=19)]
        public System.Nullable<System.DateTime> AlternateEmailAddress1LastBouncedDate {
            get {
                return this.alternateEmailAddress1LastBouncedDateField;
            }
            set {
                this.alternateEmailAddress1LastBouncedDateField = value;
                this.RaisePropertyChanged("AlternateEmailAddress1LastBouncedDate");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=20)]
        public System.Nullable<System.DateTime> AlternateEmailAddress1LastClearedDate {
            get {
                return this.alternateEmailAddress1LastClearedDateField;
            }
            set {
                this.alternateEmailAddress1LastClearedDateField = value;
                this.RaisePropertyChanged("AlternateEmailAddress1LastClearedDate");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=21)]
        public System.Nullable<bool> AlternateEmailAddress2Bounced {
            get {
                return this.alternateEmailAddress2BouncedField;
            }
            set {
                this.alternateEmailAddress2BouncedField = value;
                this.RaisePropertyChanged("AlternateEmailAddress2Bounced");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=22)]
        public System.Nullable<System.DateTime> AlternateEmailAddress2LastBouncedDate {
            get {
                return this.alternateEmailAddress2LastBouncedDateField;
            }
            set {
                this.alternateEmailAddress2LastBouncedDateField = value;
                this.RaisePropertyChanged("AlternateEmailAddress2LastBouncedDate");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=23)]
        public System.Nullable<System.DateTime> AlternateEmailAddress2LastClearedDate {
            get {
                return this.alternateEmailAddress2LastClearedDateField;
            }
            set {
                this.alternateEmailAddress2LastClearedDateField = value;
                this.RaisePropertyChanged("AlternateEmailAddress2LastClearedDate");
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(Order=24)]
        public short UserTypeCode {
            get {
                return this.userTypeCodeField;
            }
            set {
                this.userTypeCodeField = value;
                this.RaisePropertyChanged("UserTypeCode");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=25)]
        public string UserType {
            get {
                return this.userTypeField;
            }
            set {
                this.userTypeField = value;
                this.RaisePropertyChanged("UserType");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=26)]
        public int EportalUserOrganizationId {
            get {
                return this.eportalUserOrganizationIdField;
            }
            set {
                this.eportalUserOrganizationIdField = value;
                this.RaisePropertyChanged("EportalUserOrganizationId");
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
}
