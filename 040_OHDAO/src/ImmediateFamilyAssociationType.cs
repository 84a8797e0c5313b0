namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("ImmediateFamilyAssociation", Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ImmediateFamilyAssociationType : AssociationType1 {
        private ReferenceType personParentReferenceField;

        private ReferenceType personChildReferenceField;

        private object familyKinshipCategoryField;

        /// <remarks/>
        public ReferenceType PersonParentReference
        {
            get
            {
                return this.personParentReferenceField;
            }
            set
            {
                this.personParentReferenceField = value;
            }
        }

        /// <remarks/>
        public ReferenceType PersonChildReference
        {
            get
            {
                return this.personChildReferenceField;
            }
            set
            {
                this.personChildReferenceField = value;
            }
        }

        /// <remarks/>
        public object FamilyKinshipCategory
        {
            get
            {
                return this.familyKinshipCategoryField;
            }
            set
            {
                this.familyKinshipCategoryField = value;
            }
        }
    }
}
