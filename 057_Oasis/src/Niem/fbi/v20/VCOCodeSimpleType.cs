namespace Niem.fbi.v20 {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="VCOCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/fbi/2.0", IsNullable=false, ElementName="VCOCodeSimpleType")]
    public enum VCOCodeSimpleType {
        [System.Xml.Serialization.XmlEnumAttribute("AME")]
        AME,
        
        [System.Xml.Serialization.XmlEnumAttribute("BGE")]
        BGE,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLK")]
        BLK,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLU")]
        BLU,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRO")]
        BRO,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRZ")]
        BRZ,
        
        [System.Xml.Serialization.XmlEnumAttribute("CAM")]
        CAM,
        
        [System.Xml.Serialization.XmlEnumAttribute("COM")]
        COM,
        
        [System.Xml.Serialization.XmlEnumAttribute("CPR")]
        CPR,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRM")]
        CRM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DBL")]
        DBL,
        
        [System.Xml.Serialization.XmlEnumAttribute("DGR")]
        DGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("GLD")]
        GLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("GRN")]
        GRN,
        
        [System.Xml.Serialization.XmlEnumAttribute("GRY")]
        GRY,
        
        [System.Xml.Serialization.XmlEnumAttribute("LAV")]
        LAV,
        
        [System.Xml.Serialization.XmlEnumAttribute("LBL")]
        LBL,
        
        [System.Xml.Serialization.XmlEnumAttribute("LGR")]
        LGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MAR")]
        MAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MUL/COL")]
        MULCOL,
        
        [System.Xml.Serialization.XmlEnumAttribute("MVE")]
        MVE,
        
        [System.Xml.Serialization.XmlEnumAttribute("ONG")]
        ONG,
        
        [System.Xml.Serialization.XmlEnumAttribute("PLE")]
        PLE,
        
        [System.Xml.Serialization.XmlEnumAttribute("PNK")]
        PNK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RED")]
        RED,
        
        [System.Xml.Serialization.XmlEnumAttribute("SIL")]
        SIL,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAN")]
        TAN,
        
        [System.Xml.Serialization.XmlEnumAttribute("TEA")]
        TEA,
        
        [System.Xml.Serialization.XmlEnumAttribute("TPE")]
        TPE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TRQ")]
        TRQ,
        
        [System.Xml.Serialization.XmlEnumAttribute("WHI")]
        WHI,
        
        [System.Xml.Serialization.XmlEnumAttribute("YEL")]
        YEL,
    }
}
