namespace Oasis.UniversalBusinessLanguage {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:LongitudeDirectionCode-1.0", TypeName="LongitudeDirectionCodeContentType")]
    public enum LongitudeDirectionCodeContentType {
        
        [System.Xml.Serialization.XmlEnumAttribute("East")]
        East,
        
        [System.Xml.Serialization.XmlEnumAttribute("West")]
        West,
    }
}
