namespace Niem.Domains.Jxdm.v40 {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlRootAttribute("CaseCourtEvent", Namespace="http://niem.gov/niem/domains/jxdm/4.0", IsNullable=true, ElementName="CourtEventType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/domains/jxdm/4.0", TypeName="CourtEventType")]
    public partial class CourtEventType : Niem.NiemCore.v20.ActivityType {
        
        private System.Collections.Generic.List<JudicialOfficialType> courtEventJudge;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.ScheduleDayType> courtEventSchedule;
        
        private System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> courtEventSequenceID;
        
        public CourtEventType() {
        }
        
        public CourtEventType(System.Collections.Generic.List<JudicialOfficialType> courtEventJudge, System.Collections.Generic.List<Niem.NiemCore.v20.ScheduleDayType> courtEventSchedule, System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> courtEventSequenceID) {
            this.courtEventJudge = courtEventJudge;
            this.courtEventSchedule = courtEventSchedule;
            this.courtEventSequenceID = courtEventSequenceID;
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtEventJudge", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<JudicialOfficialType> CourtEventJudge {
            get {
                return this.courtEventJudge;
            }
            set {
                if ((object.ReferenceEquals(this.courtEventJudge, value) != true)) {
                    this.courtEventJudge = value;
                    this.RaisePropertyChanged("CourtEventJudge");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtEventSchedule", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.ScheduleDayType> CourtEventSchedule {
            get {
                return this.courtEventSchedule;
            }
            set {
                if ((object.ReferenceEquals(this.courtEventSchedule, value) != true)) {
                    this.courtEventSchedule = value;
                    this.RaisePropertyChanged("CourtEventSchedule");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CourtEventSequenceID", IsNullable=true, Order=2)]
        public System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType> CourtEventSequenceID {
            get {
                return this.courtEventSequenceID;
            }
            set {
                if ((object.ReferenceEquals(this.courtEventSequenceID, value) != true)) {
                    this.courtEventSequenceID = value;
                    this.RaisePropertyChanged("CourtEventSequenceID");
                }
            }
        }
    }
}
