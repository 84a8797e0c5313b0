namespace Niem.Domains.Jxdm.v40 {
    [System.Xml.Serialization.XmlRootAttribute("CaseAugmentation", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=false, ElementName="CaseAugmentationType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="CaseAugmentationType")]
    public class CaseAugmentationType : Niem.Structures.v20.AugmentationType {
        
        private System.Collections.Generic.List<ChargeType> caseCharge;
        
        private System.Collections.Generic.List<CourtType> caseCourt;
        
        private System.Collections.Generic.List<CourtEventType> caseCourtEvent;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> caseDefendantParty;
        
        private System.Collections.Generic.List<CaseOfficialType> caseDefenseAttorney;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> caseInitiatingParty;
        
        private System.Collections.Generic.List<CaseOfficialType> caseJudge;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.CaseType> caseLineageCase;
        
        private System.Collections.Generic.List<CaseOfficialType> caseOfficial;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> caseOtherEntity;
        
        private System.Collections.Generic.List<CaseOfficialType> caseProsecutionAttorney;
        
        private System.Collections.Generic.List<CaseOfficialType> caseRespondentAttorney;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> caseRespondentParty;
        
        private System.Collections.Generic.List<CaseOfficialType> caseInitiatingAttorney;
        
        public CaseAugmentationType() {
        }
        
        public CaseAugmentationType(System.Collections.Generic.List<ChargeType> caseCharge, System.Collections.Generic.List<CourtType> caseCourt, System.Collections.Generic.List<CourtEventType> caseCourtEvent, System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> caseDefendantParty, System.Collections.Generic.List<CaseOfficialType> caseDefenseAttorney, System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> caseInitiatingParty, System.Collections.Generic.List<CaseOfficialType> caseJudge, System.Collections.Generic.List<Niem.NiemCore.v20.CaseType> caseLineageCase, System.Collections.Generic.List<CaseOfficialType> caseOfficial, System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> caseOtherEntity, System.Collections.Generic.List<CaseOfficialType> caseProsecutionAttorney, System.Collections.Generic.List<CaseOfficialType> caseRespondentAttorney, System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> caseRespondentParty, System.Collections.Generic.List<CaseOfficialType> caseInitiatingAttorney) {
            this.caseCharge = caseCharge;
            this.caseCourt = caseCourt;
            this.caseCourtEvent = caseCourtEvent;
            this.caseDefendantParty = caseDefendantParty;
            this.caseDefenseAttorney = caseDefenseAttorney;
            this.caseInitiatingParty = caseInitiatingParty;
            this.caseJudge = caseJudge;
            this.caseLineageCase = caseLineageCase;
            this.caseOfficial = caseOfficial;
            this.caseOtherEntity = caseOtherEntity;
            this.caseProsecutionAttorney = caseProsecutionAttorney;
            this.caseRespondentAttorney = caseRespondentAttorney;
            this.caseRespondentParty = caseRespondentParty;
            this.caseInitiatingAttorney = caseInitiatingAttorney;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCharge", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<ChargeType> CaseCharge {
            get {
                return this.caseCharge;
            }
            set {
                if ((object.ReferenceEquals(this.caseCharge, value) != true)) {
                    this.caseCharge = value;
                    this.RaisePropertyChanged("CaseCharge");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCourt", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<CourtType> CaseCourt {
            get {
                return this.caseCourt;
            }
            set {
                if ((object.ReferenceEquals(this.caseCourt, value) != true)) {
                    this.caseCourt = value;
                    this.RaisePropertyChanged("CaseCourt");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseCourtEvent", typeof(Oasis.LegalXml.CourtFiling.v40.Ecf.CourtEventType), Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", IsNullable=true, Order=2)]
        [System.Xml.Serialization.XmlElementAttribute("CaseCourtEvent", typeof(CourtEventType), Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<CourtEventType> CaseCourtEvent {
            get {
                return this.caseCourtEvent;
            }
            set {
                if ((object.ReferenceEquals(this.caseCourtEvent, value) != true)) {
                    this.caseCourtEvent = value;
                    this.RaisePropertyChanged("CaseCourtEvent");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseDefendantParty", IsNullable=true, Order=3)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> CaseDefendantParty {
            get {
                return this.caseDefendantParty;
            }
            set {
                if ((object.ReferenceEquals(this.caseDefendantParty, value) != true)) {
                    this.caseDefendantParty = value;
                    this.RaisePropertyChanged("CaseDefendantParty");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseDefenseAttorney", IsNullable=true, Order=4)]
        public System.Collections.Generic.List<CaseOfficialType> CaseDefenseAttorney {
            get {
                return this.caseDefenseAttorney;
            }
            set {
                if ((object.ReferenceEquals(this.caseDefenseAttorney, value) != true)) {
                    this.caseDefenseAttorney = value;
                    this.RaisePropertyChanged("CaseDefenseAttorney");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseInitiatingParty", IsNullable=true, Order=5)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> CaseInitiatingParty {
            get {
                return this.caseInitiatingParty;
            }
            set {
                if ((object.ReferenceEquals(this.caseInitiatingParty, value) != true)) {
                    this.caseInitiatingParty = value;
                    this.RaisePropertyChanged("CaseInitiatingParty");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseJudge", IsNullable=true, Order=6)]
        public System.Collections.Generic.List<CaseOfficialType> CaseJudge {
            get {
                return this.caseJudge;
            }
            set {
                if ((object.ReferenceEquals(this.caseJudge, value) != true)) {
                    this.caseJudge = value;
                    this.RaisePropertyChanged("CaseJudge");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseLineageCase", IsNullable=true, Order=7)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.CaseType> CaseLineageCase {
            get {
                return this.caseLineageCase;
            }
            set {
                if ((object.ReferenceEquals(this.caseLineageCase, value) != true)) {
                    this.caseLineageCase = value;
                    this.RaisePropertyChanged("CaseLineageCase");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseOfficial", IsNullable=true, Order=8)]
        public System.Collections.Generic.List<CaseOfficialType> CaseOfficial {
            get {
                return this.caseOfficial;
            }
            set {
                if ((object.ReferenceEquals(this.caseOfficial, value) != true)) {
                    this.caseOfficial = value;
                    this.RaisePropertyChanged("CaseOfficial");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseOtherEntity", IsNullable=true, Order=9)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> CaseOtherEntity {
            get {
                return this.caseOtherEntity;
            }
            set {
                if ((object.ReferenceEquals(this.caseOtherEntity, value) != true)) {
                    this.caseOtherEntity = value;
                    this.RaisePropertyChanged("CaseOtherEntity");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseProsecutionAttorney", IsNullable=true, Order=10)]
        public System.Collections.Generic.List<CaseOfficialType> CaseProsecutionAttorney {
            get {
                return this.caseProsecutionAttorney;
            }
            set {
                if ((object.ReferenceEquals(this.caseProsecutionAttorney, value) != true)) {
                    this.caseProsecutionAttorney = value;
                    this.RaisePropertyChanged("CaseProsecutionAttorney");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseRespondentAttorney", IsNullable=true, Order=11)]
        public System.Collections.Generic.List<CaseOfficialType> CaseRespondentAttorney {
            get {
                return this.caseRespondentAttorney;
            }
            set {
                if ((object.ReferenceEquals(this.caseRespondentAttorney, value) != true)) {
                    this.caseRespondentAttorney = value;
                    this.RaisePropertyChanged("CaseRespondentAttorney");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseRespondentParty", IsNullable=true, Order=12)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.EntityType> CaseRespondentParty {
            get {
                return this.caseRespondentParty;
            }
            set {
                if ((object.ReferenceEquals(this.caseRespondentParty, value) != true)) {
                    this.caseRespondentParty = value;
                    this.RaisePropertyChanged("CaseRespondentParty");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CaseInitiatingAttorney", IsNullable=true, Order=13)]
        public System.Collections.Generic.List<CaseOfficialType> CaseInitiatingAttorney {
            get {
                return this.caseInitiatingAttorney;
            }
            set {
                if ((object.ReferenceEquals(this.caseInitiatingAttorney, value) != true)) {
                    this.caseInitiatingAttorney = value;
                    this.RaisePropertyChanged("CaseInitiatingAttorney");
                }
            }
        }
    }
}
