namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("Citationviolation", Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ViolationType : IncidentType {
        private ViolationChargeType[] violationChargeField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ViolationCharge")]
        public ViolationChargeType[] ViolationCharge
        {
            get
            {
                return this.violationChargeField;
            }
            set
            {
                this.violationChargeField = value;
            }
        }
    }
}
