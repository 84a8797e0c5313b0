namespace Niem.NiemCore.v20 {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="DateRangeType")]
    [System.Xml.Serialization.XmlRootAttribute("DateRange", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=false)]
    public class DateRangeType : Niem.Structures.v20.ComplexObjectType {
        
        private System.Collections.Generic.List<DateType> startDateField;
        
        private System.Collections.Generic.List<DateType> endDateField;
        
        public DateRangeType() {
        }
        
        [System.Xml.Serialization.XmlElementAttribute("StartDate", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<DateType> StartDate {
            get {
                return this.startDateField;
            }
            set {
                if ((object.ReferenceEquals(this.startDateField, value) != true)) {
                    this.startDateField = value;
                    this.RaisePropertyChanged("StartDate");
                }
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("EndDate", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<DateType> EndDate {
            get {
                return this.endDateField;
            }
            set {
                if ((object.ReferenceEquals(this.endDateField, value) != true)) {
                    this.endDateField = value;
                    this.RaisePropertyChanged("EndDate");
                }
            }
        }
    }
}
