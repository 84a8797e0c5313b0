namespace Niem.NiemCore.v20 {
    
    
    /// <summary>
    /// Choice identifier of EntityType.EntityRepresentation: says which element the representation
    /// is written as. The first six stand for the elements of the choice; the others are names the
    /// callers use and stand for no element of their own.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IncludeInSchema=false)]
    public enum EntityRepresentationTpes {
        
        [System.Xml.Serialization.XmlEnumAttribute("EntityPerson")]
        EntityPerson,
        
        [System.Xml.Serialization.XmlEnumAttribute("EntityOrganization")]
        EntityOrganization,
        
        [System.Xml.Serialization.XmlEnumAttribute("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0:EntityPerson")]
        EcfPerson,
        
        [System.Xml.Serialization.XmlEnumAttribute("urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0:EntityOrganization")]
        EcfOrganization,
        
        [System.Xml.Serialization.XmlEnumAttribute("EntityPersonReference")]
        PersonReference,
        
        [System.Xml.Serialization.XmlEnumAttribute("EntityOrganizationReference")]
        OrganizationReference,
        
        Person,
        
        Organization,
        
        PersonRepresentation,
        
        OrganizationRepresentation,
        
        AttorneyRepresentation,
        
        DemographicRepresentation,
        
        MinorRepresentation,
        
        RestrictedMinorRepresentation,
        
        RestrictedPerson,
        
        PersonEntityRepresentation,
        
        Entity,
        
        Item,
        
        Item1,
        
        Item2,
        
        Item3,
        
        Item4,
        
        Item5,
    }
    
    /// <summary>
    /// Choice identifier of StructuredAddressType.AddressDeliveryPoints: one value a delivery-point element.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", IncludeInSchema=false)]
    public enum AddressDeliveryPointType {
        
        AddressSecondaryUnitText,
        
        AddressDeliveryPointText,
        
        AddressPrivateMailboxText,
        
        LocationStreet,
        
        AddressDeliveryPointID,
        
        LocationRouteName,
    }
    
    /// <summary>
    /// nc:ApplicationNameType: the name of a software application, with its version as an attribute.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="ApplicationNameType")]
    public class ApplicationNameType : TextType {
        
        private string applicationVersionTextField;
        
        public ApplicationNameType() {
        }
        
        public ApplicationNameType(string value) {
            this.Value = value;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified, AttributeName="applicationVersionText")]
        public string ApplicationVersionText {
            get {
                return this.applicationVersionTextField;
            }
            set {
                this.applicationVersionTextField = value;
            }
        }
    }
}
