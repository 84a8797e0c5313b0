namespace Benchmark.Domain.MainModule.Entities {
    using System.CodeDom.Compiler;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Xml.Serialization;

    // Classes of the warrant export schema (a set of NIEM 2.0 / Jxdm 4.0 warrants), in the form
    // xsd.exe gives them, beside ActivityDisposition, EntityOrganization and
    // WarrantTypeCourtOrderRequestEntity. Used by 002 WarrantManagementService.

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.0")]
    [XmlRootAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false)]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class WarrantSet {
        private WarrantType[] itemsField;

        /// <remarks/>
        [XmlElementAttribute("Warrant", typeof(WarrantType))]
        public WarrantType[] Items {
            get { return this.itemsField; }
            set { this.itemsField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class WarrantType {
        private ActivityIdentification[] activityIdentificationField;
        private ActivityStatus activityStatusField;
        private ActivityDispositionDispositionInstrument[] activityDispositionField;
        private WarrantTypeCourtOrderRequestDate[] courtOrderRequestDateField;
        private WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial[] courtOrderIssuingJudicialOfficialField;
        private WarrantTypeCourtOrderCondition[] courtOrderConditionField;
        private CourtOrderDesignatedLocation courtOrderDesignatedLocationField;
        private WarrantTypeCourtOrderDesignatedSubjectRoleOfPersonReference[] courtOrderDesignatedSubjectField;
        private WarrantTypeCourtOrderRequestEntity[] courtOrderRequestEntityField;
        private Niem.NiemCore.v20.PersonType entityPersonField;

        /// <remarks/>
        [XmlElementAttribute("ActivityIdentification", Namespace="http://niem.gov/niem/niem-core/2.0")]
        public ActivityIdentification[] ActivityIdentification {
            get { return this.activityIdentificationField; }
            set { this.activityIdentificationField = value; }
        }

        /// <remarks/>
        [XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public ActivityStatus ActivityStatus {
            get { return this.activityStatusField; }
            set { this.activityStatusField = value; }
        }

        /// <remarks/>
        [XmlArrayAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        [XmlArrayItemAttribute("DispositionInstrument", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
        public ActivityDispositionDispositionInstrument[] ActivityDisposition {
            get { return this.activityDispositionField; }
            set { this.activityDispositionField = value; }
        }

        /// <remarks/>
        [XmlElementAttribute("CourtOrderRequestDate")]
        public WarrantTypeCourtOrderRequestDate[] CourtOrderRequestDate {
            get { return this.courtOrderRequestDateField; }
            set { this.courtOrderRequestDateField = value; }
        }

        /// <remarks/>
        [XmlArrayItemAttribute("OrganizationPrincipalOfficial", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
        public WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial[] CourtOrderIssuingJudicialOfficial {
            get { return this.courtOrderIssuingJudicialOfficialField; }
            set { this.courtOrderIssuingJudicialOfficialField = value; }
        }

        /// <remarks/>
        [XmlElementAttribute("CourtOrderCondition")]
        public WarrantTypeCourtOrderCondition[] CourtOrderCondition {
            get { return this.courtOrderConditionField; }
            set { this.courtOrderConditionField = value; }
        }

        /// <remarks/>
        public CourtOrderDesignatedLocation CourtOrderDesignatedLocation {
            get { return this.courtOrderDesignatedLocationField; }
            set { this.courtOrderDesignatedLocationField = value; }
        }

        /// <remarks/>
        [XmlArrayItemAttribute("RoleOfPersonReference", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
        public WarrantTypeCourtOrderDesignatedSubjectRoleOfPersonReference[] CourtOrderDesignatedSubject {
            get { return this.courtOrderDesignatedSubjectField; }
            set { this.courtOrderDesignatedSubjectField = value; }
        }

        /// <remarks/>
        [XmlElementAttribute("CourtOrderRequestEntity")]
        public WarrantTypeCourtOrderRequestEntity[] CourtOrderRequestEntity {
            get { return this.courtOrderRequestEntityField; }
            set { this.courtOrderRequestEntityField = value; }
        }

        /// <remarks/>
        [XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public Niem.NiemCore.v20.PersonType EntityPerson {
            get { return this.entityPersonField; }
            set { this.entityPersonField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class ActivityIdentification {
        private ActivityIdentificationIdentificationID[] identificationIDField;
        private string identificationCategoryTextField;

        /// <remarks/>
        [XmlElementAttribute("IdentificationID")]
        public ActivityIdentificationIdentificationID[] IdentificationID {
            get { return this.identificationIDField; }
            set { this.identificationIDField = value; }
        }

        /// <remarks/>
        public string IdentificationCategoryText {
            get { return this.identificationCategoryTextField; }
            set { this.identificationCategoryTextField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class ActivityIdentificationIdentificationID {
        private string valueField;

        /// <remarks/>
        [XmlTextAttribute()]
        public string Value {
            get { return this.valueField; }
            set { this.valueField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class ActivityStatus {
        private string statusTextField;
        private ActivityStatusStatusDateDate[] statusDateField;
        private string statusDescriptionTextField;

        /// <remarks/>
        public string StatusText {
            get { return this.statusTextField; }
            set { this.statusTextField = value; }
        }

        /// <remarks/>
        [XmlArrayItemAttribute("Date", IsNullable=false)]
        public ActivityStatusStatusDateDate[] StatusDate {
            get { return this.statusDateField; }
            set { this.statusDateField = value; }
        }

        /// <remarks/>
        public string StatusDescriptionText {
            get { return this.statusDescriptionTextField; }
            set { this.statusDescriptionTextField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class ActivityStatusStatusDateDate {
        private string valueField;

        /// <remarks/>
        [XmlTextAttribute()]
        public string Value {
            get { return this.valueField; }
            set { this.valueField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class ActivityDispositionDispositionInstrument {
        private string documentSequenceIDField;
        private ActivityDispositionDispositionInstrumentDocumentBinary[] documentBinaryField;
        private string documentFormatTextField;

        /// <remarks/>
        public string DocumentSequenceID {
            get { return this.documentSequenceIDField; }
            set { this.documentSequenceIDField = value; }
        }

        /// <remarks/>
        [XmlElementAttribute("DocumentBinary")]
        public ActivityDispositionDispositionInstrumentDocumentBinary[] DocumentBinary {
            get { return this.documentBinaryField; }
            set { this.documentBinaryField = value; }
        }

        /// <remarks/>
        public string DocumentFormatText {
            get { return this.documentFormatTextField; }
            set { this.documentFormatTextField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class ActivityDispositionDispositionInstrumentDocumentBinary {
        private ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID[] binaryIDField;
        private byte[] binaryBase64ObjectField;

        /// <remarks/>
        [XmlElementAttribute("BinaryID")]
        public ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID[] BinaryID {
            get { return this.binaryIDField; }
            set { this.binaryIDField = value; }
        }

        /// <remarks/>
        [XmlElementAttribute(DataType="base64Binary")]
        public byte[] BinaryBase64Object {
            get { return this.binaryBase64ObjectField; }
            set { this.binaryBase64ObjectField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID {
        private string valueField;

        /// <remarks/>
        [XmlTextAttribute()]
        public string Value {
            get { return this.valueField; }
            set { this.valueField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class WarrantTypeCourtOrderRequestDate {
        private string dateField;

        /// <remarks/>
        [XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public string Date {
            get { return this.dateField; }
            set { this.dateField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial {
        private string personNameField;

        /// <remarks/>
        public string PersonName {
            get { return this.personNameField; }
            set { this.personNameField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class WarrantTypeCourtOrderCondition {
        private string activityDescriptionTextField;

        /// <remarks/>
        [XmlElementAttribute(Namespace="http://niem.gov/niem/niem-core/2.0")]
        public string ActivityDescriptionText {
            get { return this.activityDescriptionTextField; }
            set { this.activityDescriptionTextField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/domains/jxdm/4.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class CourtOrderDesignatedLocation {
        private List<Niem.NiemCore.v20.AddressType> locationAddressField;

        /// <remarks/>
        [XmlElementAttribute("LocationAddress", Namespace="http://niem.gov/niem/niem-core/2.0")]
        public List<Niem.NiemCore.v20.AddressType> LocationAddress {
            get { return this.locationAddressField; }
            set { this.locationAddressField = value; }
        }
    }

    /// <remarks/>
    [XmlTypeAttribute(AnonymousType=true, Namespace="http://niem.gov/niem/niem-core/2.0")]
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [DesignerCategoryAttribute("code")]
    public class WarrantTypeCourtOrderDesignatedSubjectRoleOfPersonReference {
        private string refField;

        /// <remarks/>
        [XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://niem.gov/niem/structures/2.0", DataType="IDREF")]
        public string @ref {
            get { return this.refField; }
            set { this.refField = value; }
        }
    }
}
