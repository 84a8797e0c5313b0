namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Xml.Serialization.XmlRootAttribute("LocationAddressHighway", Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class HighwayType : ObjectType {
        private TextType highwayNameField;

        private @string highwayIDField;

        private TextType highwayPositionTextField;

        /// <remarks/>
        public TextType HighwayName
        {
            get
            {
                return this.highwayNameField;
            }
            set
            {
                this.highwayNameField = value;
            }
        }

        /// <remarks/>
        public @string HighwayID
        {
            get
            {
                return this.highwayIDField;
            }
            set
            {
                this.highwayIDField = value;
            }
        }

        /// <remarks/>
        public TextType HighwayPositionText
        {
            get
            {
                return this.highwayPositionTextField;
            }
            set
            {
                this.highwayPositionTextField = value;
            }
        }
    }
}
