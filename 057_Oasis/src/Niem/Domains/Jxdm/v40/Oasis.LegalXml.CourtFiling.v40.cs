using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Xml;

namespace Niem.Domains.Jxdm.v40 {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="PersonChargeAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("PersonChargeAssociation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="PersonChargeAssociationType")]
    public class PersonChargeAssociationType : Niem.NiemCore.v20.AssociationType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> chargeReference;

        public PersonChargeAssociationType() {
        }
        
        public PersonChargeAssociationType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> personReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> chargeReference) {
            this.personReference = personReference;
            this.chargeReference = chargeReference;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PersonReference", Namespace="http://niem.gov/niem/niem-core/2.0", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> PersonReference {
            get {
                return this.personReference;
            }
            set {
                if ((this.personReference != value)) {
                    this.personReference = value;
                    this.RaisePropertyChanged("PersonReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ChargeReference", Order=1)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> ChargeReference {
            get {
                return this.chargeReference;
            }
            set {
                if ((this.chargeReference != value)) {
                    this.chargeReference = value;
                    this.RaisePropertyChanged("ChargeReference");
                }
            }
        }
    }
}

namespace Niem.Domains.Jxdm.v40 {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="PropertyAugmentationType")]
    [System.Xml.Serialization.XmlRootAttribute("PropertyAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false, ElementName="PropertyAugmentationType")]
    public class PropertyAugmentationType : Niem.Structures.v20.AugmentationType {
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.ItemValueType> propertyTotalDamageValue;

        public PropertyAugmentationType() {
        }
        
        public PropertyAugmentationType(System.Collections.Generic.List<Niem.NiemCore.v20.ItemValueType> propertyTotalDamageValue) {
            this.propertyTotalDamageValue = propertyTotalDamageValue;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("PropertyTotalDamageValue", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.ItemValueType> PropertyTotalDamageValue {
            get {
                return this.propertyTotalDamageValue;
            }
            set {
                if ((this.propertyTotalDamageValue != value)) {
                    this.propertyTotalDamageValue = value;
                    this.RaisePropertyChanged("PropertyTotalDamageValue");
                }
            }
        }
    }
}

namespace Niem.Domains.Jxdm.v40 {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="RegisteredOffenderType")]
    [System.Xml.Serialization.XmlRootAttribute("RegisteredSexOffender", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="RegisteredOffenderType")]
    public class RegisteredOffenderType : Niem.Structures.v20.ComplexObjectType {
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> registeredOffenderIdentification;

        public RegisteredOffenderType() {
        }
        
        public RegisteredOffenderType(System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> registeredOffenderIdentification) {
            this.registeredOffenderIdentification = registeredOffenderIdentification;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("RegisteredOffenderIdentification", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> RegisteredOffenderIdentification {
            get {
                return this.registeredOffenderIdentification;
            }
            set {
                if ((this.registeredOffenderIdentification != value)) {
                    this.registeredOffenderIdentification = value;
                    this.RaisePropertyChanged("RegisteredOffenderIdentification");
                }
            }
        }
    }
}

namespace Niem.Domains.Jxdm.v40 {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="TermType")]
    [System.Xml.Serialization.XmlRootAttribute("SentenceTerm", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="TermType")]
    public class TermType : Niem.NiemCore.v20.ActivityType {
        
        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.Duration> termDuration;

        public TermType() {
        }
        
        public TermType(System.Collections.Generic.List<Niem.Proxy.xsd.v20.Duration> termDuration) {
            this.termDuration = termDuration;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("TermDuration", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.Duration> TermDuration {
            get {
                return this.termDuration;
            }
            set {
                if ((this.termDuration != value)) {
                    this.termDuration = value;
                    this.RaisePropertyChanged("TermDuration");
                }
            }
        }
    }
}

namespace Niem.Domains.Jxdm.v40 {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="ViolatedStatuteAssociationType")]
    [System.Xml.Serialization.XmlRootAttribute("ViolatedStatuteAssociation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="ViolatedStatuteAssociationType")]
    public class ViolatedStatuteAssociationType : Niem.NiemCore.v20.AssociationType {
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> subjectReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> victimReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> incidentReference;
        
        private System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> statuteReference;

        public ViolatedStatuteAssociationType() {
        }
        
        public ViolatedStatuteAssociationType(System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> subjectReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> victimReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> incidentReference, System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> statuteReference) {
            this.subjectReference = subjectReference;
            this.victimReference = victimReference;
            this.incidentReference = incidentReference;
            this.statuteReference = statuteReference;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("SubjectReference", Order=0)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> SubjectReference {
            get {
                return this.subjectReference;
            }
            set {
                if ((this.subjectReference != value)) {
                    this.subjectReference = value;
                    this.RaisePropertyChanged("SubjectReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("VictimReference", Order=1)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> VictimReference {
            get {
                return this.victimReference;
            }
            set {
                if ((this.victimReference != value)) {
                    this.victimReference = value;
                    this.RaisePropertyChanged("VictimReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("IncidentReference", Namespace="http://niem.gov/niem/niem-core/2.0", Order=2)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> IncidentReference {
            get {
                return this.incidentReference;
            }
            set {
                if ((this.incidentReference != value)) {
                    this.incidentReference = value;
                    this.RaisePropertyChanged("IncidentReference");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("StatuteReference", Order=3)]
        public System.Collections.Generic.List<Niem.Structures.v20.ReferenceType> StatuteReference {
            get {
                return this.statuteReference;
            }
            set {
                if ((this.statuteReference != value)) {
                    this.statuteReference = value;
                    this.RaisePropertyChanged("StatuteReference");
                }
            }
        }
    }
}

namespace Oasis.LegalXml.CourtFiling.v40.AppInfo {
   [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppInfo-4.0", TypeName="CodeListReference")]
    [System.Xml.Serialization.XmlRootAttribute("CodeListReference", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppInfo-4.0", IsNullable=false, ElementName="CodeListReference")]
    public class CodeListReference {
        
        private string canonicalURI;
        
        private string canonicalVersionURI;
        
        private string locationURI;
        
        public CodeListReference() {
        }
        
        public CodeListReference(string canonicalURI, string canonicalVersionURI, string locationURI) {
            this.canonicalURI = canonicalURI;
            this.canonicalVersionURI = canonicalVersionURI;
            this.locationURI = locationURI;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="anyURI", AttributeName="CanonicalURI")]
        public string CanonicalURI {
            get {
                return this.canonicalURI;
            }
            set {
                if ((this.canonicalURI != value)) {
                    this.canonicalURI = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="anyURI", AttributeName="CanonicalVersionURI")]
        public string CanonicalVersionURI {
            get {
                return this.canonicalVersionURI;
            }
            set {
                if ((this.canonicalVersionURI != value)) {
                    this.canonicalVersionURI = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="anyURI", AttributeName="LocationURI")]
        public string LocationURI {
            get {
                return this.locationURI;
            }
            set {
                if ((this.locationURI != value)) {
                    this.locationURI = value;
                }
            }
        }
    }
}

namespace Oasis.LegalXml.CourtFiling.v40.Core {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CoreFilingMessage-4.0", TypeName="CoreFilingMessageType")]
    [System.Xml.Serialization.XmlRootAttribute("CoreFilingMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CoreFilingMessage-4.0", IsNullable=false, ElementName="CoreFilingMessage")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Niem.NiemCore.v20.CaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType))]
    public class CoreFilingMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.ElectronicFilingMessageType {
        
        private object filingCase;

        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType caseTypeSelection;

        private Niem.Proxy.xsd.v20.Boolean filingConfidentialityIndicator;

        private System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> filingLeadDocument;

        private System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> filingConnectedDocument;
        
        [System.NonSerializedAttribute()]
        [System.Xml.Serialization.XmlNamespaceDeclarationsAttribute()]
        public System.Xml.Serialization.XmlSerializerNamespaces namespaces = new System.Xml.Serialization.XmlSerializerNamespaces();
    
        public CoreFilingMessageType() {
            Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.AddNameSpaces(this.namespaces);
        }

        public CoreFilingMessageType(object filingCase, Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType caseTypeSelection, Niem.Proxy.xsd.v20.Boolean filingConfidentialityIndicator, System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> filingLeadDocument, System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> filingConnectedDocument) {
            Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.AddNameSpaces(this.namespaces);
            this.filingCase = filingCase;
            this.caseTypeSelection = caseTypeSelection;
            this.filingConfidentialityIndicator = filingConfidentialityIndicator;
            this.filingLeadDocument = filingLeadDocument;
            this.filingConnectedDocument = filingConnectedDocument;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Niem.NiemCore.v20.CaseType), Order=0, Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true)]
        [System.Xml.Serialization.XmlElementAttribute("AppellateCase", typeof(Oasis.LegalXml.CourtFiling.v40.Appellate.AppellateCaseType), Order=0, Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0", IsNullable=true)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType), Order=0, Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0", IsNullable=true)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType), Order=0, Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", IsNullable=true)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType), Order=0, Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0", IsNullable=true)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType), Order=0, Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0", IsNullable=true)]
        [System.Xml.Serialization.XmlElementAttribute("Case", typeof(Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType), Order=0, Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0", IsNullable=true)]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("CaseTypeSelection")]
        public object Case {
            get {
                return this.filingCase;
            }
            set {
                if ((this.filingCase != value)) {
                    if ((value is Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType)) {
                        this.caseTypeSelection = Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.CitationCase;
                        this.filingCase = value;
                        this.RaisePropertyChanged("Case");
                    }
                    else {
                        if ((value is Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType)) {
                            this.caseTypeSelection = Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.CivilCase;
                            this.filingCase = value;
                            this.RaisePropertyChanged("Case");
                        }
                        else {
                            if ((value is Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType)) {
                                this.caseTypeSelection = Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.CriminalCase;
                                this.filingCase = value;
                                this.RaisePropertyChanged("Case");
                            }
                            else {
                                if ((value is Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType)) {
                                    this.caseTypeSelection = Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.DomesticCase;
                                    this.filingCase = value;
                                    this.RaisePropertyChanged("Case");
                                }
                                else {
                                    if ((value is Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType)) {
                                        this.caseTypeSelection = Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.JuvenileCase;
                                        this.filingCase = value;
                                        this.RaisePropertyChanged("Case");
                                    }
                                    else {
                                        if ((value is Oasis.LegalXml.CourtFiling.v40.Appellate.AppellateCaseType)) {
                                            this.caseTypeSelection = Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.Appellate;
                                            this.filingCase = value;
                                            this.RaisePropertyChanged("Case");
                                        }
                                        else {
                                            if ((value is Niem.NiemCore.v20.CaseType)) {
                                                this.caseTypeSelection = Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.NiemCase;
                                                this.filingCase = value;
                                                this.RaisePropertyChanged("Case");
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        [System.Xml.Serialization.XmlElementAttribute("CaseTypeSelection", Order=1)]
        [System.Xml.Serialization.XmlIgnore()]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType CaseTypeSelection {
            get {
                return this.caseTypeSelection;
            }
            set {
                if ((this.caseTypeSelection != value)) {
                    this.caseTypeSelection = value;
                    this.RaisePropertyChanged("CaseTypeSelection");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public Niem.Proxy.xsd.v20.Boolean FilingConfidentialityIndicator {
            get {
                return this.filingConfidentialityIndicator;
            }
            set {
                if ((value == null))  {
                    throw new System.ArgumentNullException("FilingConfidentialityIndicator");
                }
                if ((this.filingConfidentialityIndicator != value)) {
                    this.filingConfidentialityIndicator = value;
                    this.RaisePropertyChanged("FilingConfidentialityIndicator");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FilingLeadDocument", Order=3)]
        public System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> FilingLeadDocument {
            get {
                return this.filingLeadDocument;
            }
            set {
                if ((this.filingLeadDocument != value)) {
                    this.filingLeadDocument = value;
                    this.RaisePropertyChanged("FilingLeadDocument");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("FilingConnectedDocument", Order=4)]
        public System.Collections.Generic.List<Oasis.LegalXml.CourtFiling.v40.Ecf.DocumentType> FilingConnectedDocument {
            get {
                return this.filingConnectedDocument;
            }
            set {
                if ((this.filingConnectedDocument != value)) {
                    this.filingConnectedDocument = value;
                    this.RaisePropertyChanged("FilingConnectedDocument");
                }
            }
        }

        [System.Xml.Serialization.XmlIgnore()] 
        public Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType CitationCase {
            get {
                if (this.caseTypeSelection == Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.CitationCase) {
                    return this.filingCase as Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType;
                }
                return null;
            }
        }

        [System.Xml.Serialization.XmlIgnore()] 
        public Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType CivilCase {
            get {
                if (this.caseTypeSelection == Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.CivilCase) {
                    return this.filingCase as Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType;
                }
                return null;
            }
        }

        [System.Xml.Serialization.XmlIgnore()] 
        public Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType CriminalCase {
            get {
                if (this.caseTypeSelection == Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.CriminalCase) {
                    return this.filingCase as Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType;
                }
                return null;
            }
        }

        [System.Xml.Serialization.XmlIgnore()] 
        public Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType DomesticCase {
            get {
                if (this.caseTypeSelection == Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.DomesticCase) {
                    return this.filingCase as Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType;
                }
                return null;
            }
        }

        [System.Xml.Serialization.XmlIgnore()] 
        public Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType JuvenileCase {
            get {
                if (this.caseTypeSelection == Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.JuvenileCase) {
                    return this.filingCase as Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType;
                }
                return null;
            }
        }
    }
}
namespace Oasis.LegalXml.CourtFiling.v40.Civil {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", TypeName="CivilCaseType")]
    [System.Xml.Serialization.XmlRootAttribute("CivilCase", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0", IsNullable=false, ElementName="CivilCase")]
    public class CivilCaseType : Niem.NiemCore.v20.CaseType {
        
        private Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentation;

        private Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentation;

        private System.Collections.Generic.List<Niem.NiemCore.v20.TextType> causeOfActionCode;

        private Niem.NiemCore.v20.AmountType amountInControversy;

        private Niem.Proxy.xsd.v20.Boolean classActionIndicator;

        private System.Collections.Generic.List<Niem.NiemCore.v20.TextType> jurisdictionalGroundsCode;

        private Niem.Proxy.xsd.v20.Boolean juryDemandIndicator;

        private System.Collections.Generic.List<Niem.NiemCore.v20.TextType> reliefTypeCode;

        private Niem.Structures.v20.ComplexObjectType probateCase;
        
        public CivilCaseType() {
        }
        
        public CivilCaseType(Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentation, Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType ecfcaseAugmentation, System.Collections.Generic.List<Niem.NiemCore.v20.TextType> causeOfActionCode, Niem.NiemCore.v20.AmountType amountInControversy, Niem.Proxy.xsd.v20.Boolean classActionIndicator, System.Collections.Generic.List<Niem.NiemCore.v20.TextType> jurisdictionalGroundsCode, Niem.Proxy.xsd.v20.Boolean juryDemandIndicator, System.Collections.Generic.List<Niem.NiemCore.v20.TextType> reliefTypeCode, Niem.Structures.v20.ComplexObjectType probateCase) {
            this.caseAugmentation = caseAugmentation;
            this.ecfCaseAugmentation = ecfcaseAugmentation;
            this.causeOfActionCode = causeOfActionCode;
            this.amountInControversy = amountInControversy;
            this.classActionIndicator = classActionIndicator;
            this.jurisdictionalGroundsCode = jurisdictionalGroundsCode;
            this.juryDemandIndicator = juryDemandIndicator;
            this.reliefTypeCode = reliefTypeCode;
            this.probateCase = probateCase;
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0, ElementName="CaseAugmentation")]
        public Niem.Domains.Jxdm.v40.CaseAugmentationType CaseAugmentation {
            get {
                return this.caseAugmentation;
            }
            set {
                if ((value == null))  {
                    throw new System.ArgumentNullException("CaseAugmentation");
                }
                if ((this.caseAugmentation != value)) {
                    this.caseAugmentation = value;
                    this.RaisePropertyChanged("CaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseAugmentation", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=1)]
        public Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType EcfCaseAugmentation {
            get {
                return this.ecfCaseAugmentation;
            }
            set {
                if ((value == null))  {
                    throw new System.ArgumentNullException("EcfCaseAugmentation");
                }
                if ((this.ecfCaseAugmentation != value)) {
                    this.ecfCaseAugmentation = value;
                    this.RaisePropertyChanged("EcfCaseAugmentation");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CauseOfActionCode", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=2)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.TextType> CauseOfActionCode {
            get {
                return this.causeOfActionCode;
            }
            set {
                if ((this.causeOfActionCode != value)) {
                    this.causeOfActionCode = value;
                    this.RaisePropertyChanged("CauseOfActionCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public Niem.NiemCore.v20.AmountType AmountInControversy {
            get {
                return this.amountInControversy;
            }
            set {
                if ((value == null))  {
                    throw new System.ArgumentNullException("AmountInControversy");
                }
                if ((this.amountInControversy != value)) {
                    this.amountInControversy = value;
                    this.RaisePropertyChanged("AmountInControversy");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public Niem.Proxy.xsd.v20.Boolean ClassActionIndicator {
            get {
                return this.classActionIndicator;
            }
            set {
                if ((value == null))  {
                    throw new System.ArgumentNullException("ClassActionIndicator");
                }
                if ((this.classActionIndicator != value)) {
                    this.classActionIndicator = value;
                    this.RaisePropertyChanged("ClassActionIndicator");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("JurisdictionalGroundsCode", Order=5)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.TextType> JurisdictionalGroundsCode {
            get {
                return this.jurisdictionalGroundsCode;
            }
            set {
                if ((this.jurisdictionalGroundsCode != value)) {
                    this.jurisdictionalGroundsCode = value;
                    this.RaisePropertyChanged("JurisdictionalGroundsCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public Niem.Proxy.xsd.v20.Boolean JuryDemandIndicator {
            get {
                return this.juryDemandIndicator;
            }
            set {
                if ((value == null))  {
                    throw new System.ArgumentNullException("JuryDemandIndicator");
                }
                if ((this.juryDemandIndicator != value)) {
                    this.juryDemandIndicator = value;
                    this.RaisePropertyChanged("JuryDemandIndicator");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ReliefTypeCode", Order=7)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.TextType> ReliefTypeCode {
            get {
                return this.reliefTypeCode;
            }
            set {
                if ((this.reliefTypeCode != value)) {
                    this.reliefTypeCode = value;
                    this.RaisePropertyChanged("ReliefTypeCode");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DecedentEstateCase", typeof(DecedentEstateCaseType), Order=8)]
        [System.Xml.Serialization.XmlElementAttribute("FiduciaryCase", typeof(FiduciaryCaseType), Order=8)]
        public Niem.Structures.v20.ComplexObjectType ProbateCase {
            get {
                return this.probateCase;
            }
            set {
                if ((value == null))  {
                    throw new System.ArgumentNullException("ProbateCase");
                }
                if ((this.probateCase != value)) {
                    this.probateCase = value;
                    this.RaisePropertyChanged("ProbateCase");
                }
            }
        }
    }
}
