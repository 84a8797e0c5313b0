namespace Oasis.UniversalBusinessLanguage {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:LatitudeDirectionCode-1.0", TypeName="LatitudeDirectionCodeContentType")]
    public enum LatitudeDirectionCodeContentType {
        
        [System.Xml.Serialization.XmlEnumAttribute("North")]
        North,
        
        [System.Xml.Serialization.XmlEnumAttribute("South")]
        South,
    }
}
