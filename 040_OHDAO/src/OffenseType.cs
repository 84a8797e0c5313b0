namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
    [System.Xml.Serialization.XmlRootAttribute("Offense", Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class OffenseType : ActivityType {
        private boolean offenseAlcoholDrugConnectedIndicatorField;

        private DateType offenseSentenceDateField;

        private TextType offenseSeverityLevelTextField;

        /// <remarks/>
        public boolean OffenseAlcoholDrugConnectedIndicator
        {
            get
            {
                return this.offenseAlcoholDrugConnectedIndicatorField;
            }
            set
            {
                this.offenseAlcoholDrugConnectedIndicatorField = value;
            }
        }

        /// <remarks/>
        public DateType OffenseSentenceDate
        {
            get
            {
                return this.offenseSentenceDateField;
            }
            set
            {
                this.offenseSentenceDateField = value;
            }
        }

        /// <remarks/>
        public TextType OffenseSeverityLevelText
        {
            get
            {
                return this.offenseSeverityLevelTextField;
            }
            set
            {
                this.offenseSeverityLevelTextField = value;
            }
        }
    }
}
