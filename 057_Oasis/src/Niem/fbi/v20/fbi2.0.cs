namespace Niem.fbi.v20 {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="SEXCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/fbi/2.0", IsNullable=false, ElementName="SEXCodeSimpleType")]
    public enum SEXCodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("F")]
        F,
        
        [System.Xml.Serialization.XmlEnumAttribute("M")]
        M,
        
        [System.Xml.Serialization.XmlEnumAttribute("U")]
        U,
    }
    
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/fbi/2.0", IsNullable=false, ElementName="RACCodeSimpleType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="RACCodeSimpleType")]
    public enum RACCodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("A")]
        A,
        
        [System.Xml.Serialization.XmlEnumAttribute("B")]
        B,
        
        [System.Xml.Serialization.XmlEnumAttribute("I")]
        I,
        
        [System.Xml.Serialization.XmlEnumAttribute("U")]
        U,
        
        [System.Xml.Serialization.XmlEnumAttribute("W")]
        W,
    }
}
