namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(OffenseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(IncidentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(DrivingIncidentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ViolationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CitationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ECitationType))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ActivityType : ObjectType {
        private IdentificationType activityIdentificationField;

        private TextType activityCategoryTextField;

        private DateType itemField;

        private StatusType activityStatusField;

        /// <remarks/>
        public IdentificationType ActivityIdentification
        {
            get
            {
                return this.activityIdentificationField;
            }
            set
            {
                this.activityIdentificationField = value;
            }
        }

        /// <remarks/>
        public TextType ActivityCategoryText
        {
            get
            {
                return this.activityCategoryTextField;
            }
            set
            {
                this.activityCategoryTextField = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ActivityDate")]
        public DateType Item
        {
            get
            {
                return this.itemField;
            }
            set
            {
                this.itemField = value;
            }
        }

        /// <remarks/>
        public StatusType ActivityStatus
        {
            get
            {
                return this.activityStatusField;
            }
            set
            {
                this.activityStatusField = value;
            }
        }
    }
}
