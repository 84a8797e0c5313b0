namespace Benchmark.Data.ElectronicServiceListService {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Schemas")]
    public class OtherServiceRecipientType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int sequenceNumberField;
        
        private int ePortalUserIdField;
        
        private string nameField;
        
        private bool useProfileInformationForServiceField;
        
        private string primaryEmailAddressField;
        
        private string alternateEmailAddress1Field;
        
        private string alternateEmailAddress2Field;
        
        private int lastUpdatedUserIdField;
        
        private string lastUpdatedUserField;
        
        private System.DateTime lastUpdatedTimeField;
        
        private string barNumberField;
        
        private string statusField;
        
        private string affiliationField;
        
        private System.Nullable<bool> removalRequestedField;
        
        private bool removalRequestedFieldSpecified;
        
        private System.Nullable<System.DateTime> removalRequestedDateField;
        
        private bool removalRequestedDateFieldSpecified;
        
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
        
        private long serviceRecipientIdField;
        
        private short userTypeCodeField;
        
        private string userTypeField;
        
        private System.DateTime creationDateTimeField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public int SequenceNumber {
            get {
                return this.sequenceNumberField;
            }
            set {
                this.sequenceNumberField = value;
                this.RaisePropertyChanged("SequenceNumber");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public int EPortalUserId {
            get {
                return this.ePortalUserIdField;
            }
            set {
                this.ePortalUserIdField = value;
                this.RaisePropertyChanged("EPortalUserId");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
                this.RaisePropertyChanged("Name");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public bool UseProfileInformationForService {
            get {
                return this.useProfileInformationForServiceField;
            }
            set {
                this.useProfileInformationForServiceField = value;
                this.RaisePropertyChanged("UseProfileInformationForService");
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
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string BarNumber {
            get {
                return this.barNumberField;
            }
            set {
                this.barNumberField = value;
                this.RaisePropertyChanged("BarNumber");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public string Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
                this.RaisePropertyChanged("Status");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public string Affiliation {
            get {
                return this.affiliationField;
            }
            set {
                this.affiliationField = value;
                this.RaisePropertyChanged("Affiliation");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=13)]
        public System.Nullable<bool> RemovalRequested {
            get {
                return this.removalRequestedField;
            }
            set {
                this.removalRequestedField = value;
                this.RaisePropertyChanged("RemovalRequested");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool RemovalRequestedSpecified {
            get {
                return this.removalRequestedFieldSpecified;
            }
            set {
                this.removalRequestedFieldSpecified = value;
                this.RaisePropertyChanged("RemovalRequestedSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date", IsNullable=true, Order=14)]
        public System.Nullable<System.DateTime> RemovalRequestedDate {
            get {
                return this.removalRequestedDateField;
            }
            set {
                this.removalRequestedDateField = value;
                this.RaisePropertyChanged("RemovalRequestedDate");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool RemovalRequestedDateSpecified {
            get {
                return this.removalRequestedDateFieldSpecified;
            }
            set {
                this.removalRequestedDateFieldSpecified = value;
                this.RaisePropertyChanged("RemovalRequestedDateSpecified");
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
        public long ServiceRecipientId {
            get {
                return this.serviceRecipientIdField;
            }
            set {
                this.serviceRecipientIdField = value;
                this.RaisePropertyChanged("ServiceRecipientId");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=25)]
        public short UserTypeCode {
            get {
                return this.userTypeCodeField;
            }
            set {
                this.userTypeCodeField = value;
                this.RaisePropertyChanged("UserTypeCode");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=26)]
        public string UserType {
            get {
                return this.userTypeField;
            }
            set {
                this.userTypeField = value;
                this.RaisePropertyChanged("UserType");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=27)]
        public System.DateTime CreationDateTime {
            get {
                return this.creationDateTimeField;
            }
            set {
                this.creationDateTimeField = value;
                this.RaisePropertyChanged("CreationDateTime");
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Schemas")]
    public class FilingType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private long filingIdField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public long FilingId {
            get {
                return this.filingIdField;
            }
            set {
                this.filingIdField = value;
                this.RaisePropertyChanged("FilingId");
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class GetElectronicServiceListCasesResponseType : BaseResponseType {
        
        private FilerCaseListType[] caseListField;
        
        private int totalCountField;
        
        [System.Xml.Serialization.XmlElementAttribute("CaseList", Order=0)]
        public FilerCaseListType[] CaseList {
            get {
                return this.caseListField;
            }
            set {
                this.caseListField = value;
                this.RaisePropertyChanged("CaseList");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public int TotalCount {
            get {
                return this.totalCountField;
            }
            set {
                this.totalCountField = value;
                this.RaisePropertyChanged("TotalCount");
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class AddNEFFailureRequestType : BaseRequestType {
        
        private NEFFailureType failedNEFField;
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class UpdateServiceListsRequestType : BaseRequestType {
        
        private long[] selectedCaseIdsField;
        
        private short updateTypeField;
        
        private string emailAddressToChangeFromField;
        
        private string emailAddressToChangeToField;
        
        private string caseSpecificPrimaryEmailAddressField;
        
        private string caseSpecificAlternate1EmailAddressField;
        
        private string caseSpecificAlternate2EmailAddressField;
        
        private int filerIdField;
        
        [System.Xml.Serialization.XmlElementAttribute("SelectedCaseIds", Order=0)]
        public long[] SelectedCaseIds {
            get {
                return this.selectedCaseIdsField;
            }
            set {
                this.selectedCaseIdsField = value;
                this.RaisePropertyChanged("SelectedCaseIds");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public short UpdateType {
            get {
                return this.updateTypeField;
            }
            set {
                this.updateTypeField = value;
                this.RaisePropertyChanged("UpdateType");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string EmailAddressToChangeFrom {
            get {
                return this.emailAddressToChangeFromField;
            }
            set {
                this.emailAddressToChangeFromField = value;
                this.RaisePropertyChanged("EmailAddressToChangeFrom");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string EmailAddressToChangeTo {
            get {
                return this.emailAddressToChangeToField;
            }
            set {
                this.emailAddressToChangeToField = value;
                this.RaisePropertyChanged("EmailAddressToChangeTo");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string CaseSpecificPrimaryEmailAddress {
            get {
                return this.caseSpecificPrimaryEmailAddressField;
            }
            set {
                this.caseSpecificPrimaryEmailAddressField = value;
                this.RaisePropertyChanged("CaseSpecificPrimaryEmailAddress");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string CaseSpecificAlternate1EmailAddress {
            get {
                return this.caseSpecificAlternate1EmailAddressField;
            }
            set {
                this.caseSpecificAlternate1EmailAddressField = value;
                this.RaisePropertyChanged("CaseSpecificAlternate1EmailAddress");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string CaseSpecificAlternate2EmailAddress {
            get {
                return this.caseSpecificAlternate2EmailAddressField;
            }
            set {
                this.caseSpecificAlternate2EmailAddressField = value;
                this.RaisePropertyChanged("CaseSpecificAlternate2EmailAddress");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public int FilerId {
            get {
                return this.filerIdField;
            }
            set {
                this.filerIdField = value;
                this.RaisePropertyChanged("FilerId");
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class RemoveEmailAddressFromBouncedListRequestType : BaseRequestType {
        
        private string emailAddressField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string EmailAddress {
            get {
                return this.emailAddressField;
            }
            set {
                this.emailAddressField = value;
                this.RaisePropertyChanged("EmailAddress");
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class RemovalRequestReceivedRequestType : BaseRequestType {
        
        private long serviceRecipientIdField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public long ServiceRecipientId {
            get {
                return this.serviceRecipientIdField;
            }
            set {
                this.serviceRecipientIdField = value;
                this.RaisePropertyChanged("ServiceRecipientId");
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class SearchBouncedEmailAddressRequestType : BaseRequestType {
        
        private string[] emailAddressField;
        
        private bool includeDetailsField;
        
        [System.Xml.Serialization.XmlElementAttribute("EmailAddress", Order=0)]
        public string[] EmailAddress {
            get {
                return this.emailAddressField;
            }
            set {
                this.emailAddressField = value;
                this.RaisePropertyChanged("EmailAddress");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public bool IncludeDetails {
            get {
                return this.includeDetailsField;
            }
            set {
                this.includeDetailsField = value;
                this.RaisePropertyChanged("IncludeDetails");
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class UpdateNEFFailureRequestType : BaseRequestType {
        
        private NEFFailureType failedNEFField;
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class GetNEFFailureToProcesRequestType : BaseRequestType {
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class UpdateElectronicServiceListCaseRequestType : BaseRequestType {
        
        private CaseType electronicServiceListCaseField;
        
        private string logonNameField;
        
        private string passWordField;
        
        private bool removingFromServiceListField;
        
        private bool sendIncludedInServiceListEmailField;
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public bool RemovingFromServiceList {
            get {
                return this.removingFromServiceListField;
            }
            set {
                this.removingFromServiceListField = value;
                this.RaisePropertyChanged("RemovingFromServiceList");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public bool SendIncludedInServiceListEmail {
            get {
                return this.sendIncludedInServiceListEmailField;
            }
            set {
                this.sendIncludedInServiceListEmailField = value;
                this.RaisePropertyChanged("SendIncludedInServiceListEmail");
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.courts.example/Courts/ElectronicService/Messages")]
    public class GetElectronicServiceListCaseRequestType : BaseRequestType {
        
        private string uniformCaseNumberField;
        
        private long caseIdField;
        
        private bool includeInactiveFilersField;
        
        private bool includeSADefaultsField;
        
        private string logonNameField;
        
        private string passWordField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string UniformCaseNumber {
            get {
                return this.uniformCaseNumberField;
            }
            set {
                this.uniformCaseNumberField = value;
                this.RaisePropertyChanged("UniformCaseNumber");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public long CaseId {
            get {
                return this.caseIdField;
            }
            set {
                this.caseIdField = value;
                this.RaisePropertyChanged("CaseId");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public bool IncludeInactiveFilers {
            get {
                return this.includeInactiveFilersField;
            }
            set {
                this.includeInactiveFilersField = value;
                this.RaisePropertyChanged("IncludeInactiveFilers");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public bool IncludeSADefaults {
            get {
                return this.includeSADefaultsField;
            }
            set {
                this.includeSADefaultsField = value;
                this.RaisePropertyChanged("IncludeSADefaults");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string LogonName {
            get {
                return this.logonNameField;
            }
            set {
                this.logonNameField = value;
                this.RaisePropertyChanged("LogonName");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string PassWord {
            get {
                return this.passWordField;
            }
            set {
                this.passWordField = value;
                this.RaisePropertyChanged("PassWord");
            }
        }
    }
}
