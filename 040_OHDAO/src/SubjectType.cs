namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
    [System.Xml.Serialization.XmlRootAttribute("CitationSubject", Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class SubjectType : ObjectType {
        private PersonType roleOfPersonField;

        private CommentType remarkField;

        private boolean juvenileOffenderIndicatorField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
        public PersonType RoleOfPerson
        {
            get
            {
                return this.roleOfPersonField;
            }
            set
            {
                this.roleOfPersonField = value;
            }
        }

        /// <remarks/>
        public CommentType Remark
        {
            get
            {
                return this.remarkField;
            }
            set
            {
                this.remarkField = value;
            }
        }

        /// <remarks/>
        public boolean JuvenileOffenderIndicator
        {
            get
            {
                return this.juvenileOffenderIndicatorField;
            }
            set
            {
                this.juvenileOffenderIndicatorField = value;
            }
        }
    }
}
