namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonLocationAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonResidenceAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PersonContactInformationAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(OffenseCitationAssociationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ImmediateFamilyAssociationType))]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="AssociationType", Namespace="http://release.niem.gov/niem/niem-core/3.0/")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AssociationType1 : AssociationType {
    }
}
