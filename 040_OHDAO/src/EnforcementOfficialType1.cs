namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="EnforcementOfficialType", Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("CitationSupervisorOfficer", Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class EnforcementOfficialType1 : EnforcementOfficialType {
        private TextType officerCommentsField;

        private DateType approvalDateTimeField;

        private DateType approvalTimeField;

        /// <remarks/>
        public TextType OfficerComments
        {
            get
            {
                return this.officerCommentsField;
            }
            set
            {
                this.officerCommentsField = value;
            }
        }

        /// <remarks/>
        public DateType ApprovalDateTime
        {
            get
            {
                return this.approvalDateTimeField;
            }
            set
            {
                this.approvalDateTimeField = value;
            }
        }

        /// <remarks/>
        public DateType ApprovalTime
        {
            get
            {
                return this.approvalTimeField;
            }
            set
            {
                this.approvalTimeField = value;
            }
        }
    }
}
