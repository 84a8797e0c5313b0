#pragma warning disable 1591

namespace Niem.AnsiD20.v20 {
    
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/ansi_d20/2.0", TypeName="DriverLicenseClassCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/ansi_d20/2.0", IsNullable=false, ElementName="DriverLicenseClassCodeSimpleType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public enum DriverLicenseClassCodeSimpleType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("A")]
        A,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("B")]
        B,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("C")]
        C,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("M")]
        M,
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/ansi_d20/2.0", TypeName="DrivingRestrictionCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/ansi_d20/2.0", IsNullable=false, ElementName="DrivingRestrictionCodeSimpleType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public enum DrivingRestrictionCodeSimpleType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("B")]
        B,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("C")]
        C,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("D")]
        D,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("E")]
        E,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("F")]
        F,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("G")]
        G,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("I")]
        I,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("J")]
        J,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("K")]
        K,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("L")]
        L,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("O")]
        O,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("W")]
        W,
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/ansi_d20/2.0", TypeName="HazMatCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/ansi_d20/2.0", IsNullable=false, ElementName="HazMatCodeSimpleType")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public enum HazMatCodeSimpleType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("1")]
        Item1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("2")]
        Item2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("9")]
        Item9,
    }
}

#pragma warning restore 1591
