namespace Oasis.UniversalBusinessLanguage {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CurrencyCode-1.0", TypeName="CurrencyCodeContentType")]
    public enum CurrencyCodeContentType {
        
        [System.Xml.Serialization.XmlEnumAttribute("AED")]
        AED,
        
        [System.Xml.Serialization.XmlEnumAttribute("AFN")]
        AFN,
        
        [System.Xml.Serialization.XmlEnumAttribute("ALL")]
        ALL,
        
        [System.Xml.Serialization.XmlEnumAttribute("AMD")]
        AMD,
        
        [System.Xml.Serialization.XmlEnumAttribute("ANG")]
        ANG,
        
        [System.Xml.Serialization.XmlEnumAttribute("AOA")]
        AOA,
        
        [System.Xml.Serialization.XmlEnumAttribute("ARS")]
        ARS,
        
        [System.Xml.Serialization.XmlEnumAttribute("AUD")]
        AUD,
        
        [System.Xml.Serialization.XmlEnumAttribute("AWG")]
        AWG,
        
        [System.Xml.Serialization.XmlEnumAttribute("AZM")]
        AZM,
        
        [System.Xml.Serialization.XmlEnumAttribute("BAM")]
        BAM,
        
        [System.Xml.Serialization.XmlEnumAttribute("BBD")]
        BBD,
        
        [System.Xml.Serialization.XmlEnumAttribute("BDT")]
        BDT,
        
        [System.Xml.Serialization.XmlEnumAttribute("BGN")]
        BGN,
        
        [System.Xml.Serialization.XmlEnumAttribute("BHD")]
        BHD,
        
        [System.Xml.Serialization.XmlEnumAttribute("BIF")]
        BIF,
        
        [System.Xml.Serialization.XmlEnumAttribute("BMD")]
        BMD,
        
        [System.Xml.Serialization.XmlEnumAttribute("BND")]
        BND,
        
        [System.Xml.Serialization.XmlEnumAttribute("BOB")]
        BOB,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRL")]
        BRL,
        
        [System.Xml.Serialization.XmlEnumAttribute("BSD")]
        BSD,
        
        [System.Xml.Serialization.XmlEnumAttribute("BTN")]
        BTN,
        
        [System.Xml.Serialization.XmlEnumAttribute("BWP")]
        BWP,
        
        [System.Xml.Serialization.XmlEnumAttribute("BYR")]
        BYR,
        
        [System.Xml.Serialization.XmlEnumAttribute("BZD")]
        BZD,
        
        [System.Xml.Serialization.XmlEnumAttribute("CAD")]
        CAD,
        
        [System.Xml.Serialization.XmlEnumAttribute("CDF")]
        CDF,
        
        [System.Xml.Serialization.XmlEnumAttribute("CHF")]
        CHF,
        
        [System.Xml.Serialization.XmlEnumAttribute("CLP")]
        CLP,
        
        [System.Xml.Serialization.XmlEnumAttribute("CNY")]
        CNY,
        
        [System.Xml.Serialization.XmlEnumAttribute("COP")]
        COP,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRC")]
        CRC,
        
        [System.Xml.Serialization.XmlEnumAttribute("CUP")]
        CUP,
        
        [System.Xml.Serialization.XmlEnumAttribute("CVE")]
        CVE,
        
        [System.Xml.Serialization.XmlEnumAttribute("CYP")]
        CYP,
        
        [System.Xml.Serialization.XmlEnumAttribute("CZK")]
        CZK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DJF")]
        DJF,
        
        [System.Xml.Serialization.XmlEnumAttribute("DKK")]
        DKK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DOP")]
        DOP,
        
        [System.Xml.Serialization.XmlEnumAttribute("DZD")]
        DZD,
        
        [System.Xml.Serialization.XmlEnumAttribute("EEK")]
        EEK,
        
        [System.Xml.Serialization.XmlEnumAttribute("EGP")]
        EGP,
        
        [System.Xml.Serialization.XmlEnumAttribute("ERN")]
        ERN,
        
        [System.Xml.Serialization.XmlEnumAttribute("ETB")]
        ETB,
        
        [System.Xml.Serialization.XmlEnumAttribute("EUR")]
        EUR,
        
        [System.Xml.Serialization.XmlEnumAttribute("FJD")]
        FJD,
        
        [System.Xml.Serialization.XmlEnumAttribute("FKP")]
        FKP,
        
        [System.Xml.Serialization.XmlEnumAttribute("GBP")]
        GBP,
        
        [System.Xml.Serialization.XmlEnumAttribute("GEL")]
        GEL,
        
        [System.Xml.Serialization.XmlEnumAttribute("GHC")]
        GHC,
        
        [System.Xml.Serialization.XmlEnumAttribute("GIP")]
        GIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("GMD")]
        GMD,
        
        [System.Xml.Serialization.XmlEnumAttribute("GNF")]
        GNF,
        
        [System.Xml.Serialization.XmlEnumAttribute("GTQ")]
        GTQ,
        
        [System.Xml.Serialization.XmlEnumAttribute("GYD")]
        GYD,
        
        [System.Xml.Serialization.XmlEnumAttribute("HKD")]
        HKD,
        
        [System.Xml.Serialization.XmlEnumAttribute("HNL")]
        HNL,
        
        [System.Xml.Serialization.XmlEnumAttribute("HRK")]
        HRK,
        
        [System.Xml.Serialization.XmlEnumAttribute("HTG")]
        HTG,
        
        [System.Xml.Serialization.XmlEnumAttribute("HUF")]
        HUF,
        
        [System.Xml.Serialization.XmlEnumAttribute("IDR")]
        IDR,
        
        [System.Xml.Serialization.XmlEnumAttribute("ILS")]
        ILS,
        
        [System.Xml.Serialization.XmlEnumAttribute("INR")]
        INR,
        
        [System.Xml.Serialization.XmlEnumAttribute("IQD")]
        IQD,
        
        [System.Xml.Serialization.XmlEnumAttribute("IRR")]
        IRR,
        
        [System.Xml.Serialization.XmlEnumAttribute("ISK")]
        ISK,
        
        [System.Xml.Serialization.XmlEnumAttribute("JMD")]
        JMD,
        
        [System.Xml.Serialization.XmlEnumAttribute("JOD")]
        JOD,
        
        [System.Xml.Serialization.XmlEnumAttribute("JPY")]
        JPY,
        
        [System.Xml.Serialization.XmlEnumAttribute("KES")]
        KES,
        
        [System.Xml.Serialization.XmlEnumAttribute("KGS")]
        KGS,
        
        [System.Xml.Serialization.XmlEnumAttribute("KHR")]
        KHR,
        
        [System.Xml.Serialization.XmlEnumAttribute("KMF")]
        KMF,
        
        [System.Xml.Serialization.XmlEnumAttribute("KPW")]
        KPW,
        
        [System.Xml.Serialization.XmlEnumAttribute("KRW")]
        KRW,
        
        [System.Xml.Serialization.XmlEnumAttribute("KWD")]
        KWD,
        
        [System.Xml.Serialization.XmlEnumAttribute("KYD")]
        KYD,
        
        [System.Xml.Serialization.XmlEnumAttribute("KZT")]
        KZT,
        
        [System.Xml.Serialization.XmlEnumAttribute("LAK")]
        LAK,
        
        [System.Xml.Serialization.XmlEnumAttribute("LBP")]
        LBP,
        
        [System.Xml.Serialization.XmlEnumAttribute("LKR")]
        LKR,
        
        [System.Xml.Serialization.XmlEnumAttribute("LRD")]
        LRD,
        
        [System.Xml.Serialization.XmlEnumAttribute("LSL")]
        LSL,
        
        [System.Xml.Serialization.XmlEnumAttribute("LTL")]
        LTL,
        
        [System.Xml.Serialization.XmlEnumAttribute("LVL")]
        LVL,
        
        [System.Xml.Serialization.XmlEnumAttribute("LYD")]
        LYD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MAD")]
        MAD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MDL")]
        MDL,
        
        [System.Xml.Serialization.XmlEnumAttribute("MGF")]
        MGF,
        
        [System.Xml.Serialization.XmlEnumAttribute("MKD")]
        MKD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MMK")]
        MMK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MNT")]
        MNT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOP")]
        MOP,
        
        [System.Xml.Serialization.XmlEnumAttribute("MRO")]
        MRO,
        
        [System.Xml.Serialization.XmlEnumAttribute("MTL")]
        MTL,
        
        [System.Xml.Serialization.XmlEnumAttribute("MUR")]
        MUR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MVR")]
        MVR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MWK")]
        MWK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MXN")]
        MXN,
        
        [System.Xml.Serialization.XmlEnumAttribute("MYR")]
        MYR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MZM")]
        MZM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NAD")]
        NAD,
        
        [System.Xml.Serialization.XmlEnumAttribute("NGN")]
        NGN,
        
        [System.Xml.Serialization.XmlEnumAttribute("NIO")]
        NIO,
        
        [System.Xml.Serialization.XmlEnumAttribute("NOK")]
        NOK,
        
        [System.Xml.Serialization.XmlEnumAttribute("NPR")]
        NPR,
        
        [System.Xml.Serialization.XmlEnumAttribute("NZD")]
        NZD,
        
        [System.Xml.Serialization.XmlEnumAttribute("OMR")]
        OMR,
        
        [System.Xml.Serialization.XmlEnumAttribute("PAB")]
        PAB,
        
        [System.Xml.Serialization.XmlEnumAttribute("PEN")]
        PEN,
        
        [System.Xml.Serialization.XmlEnumAttribute("PGK")]
        PGK,
        
        [System.Xml.Serialization.XmlEnumAttribute("PHP")]
        PHP,
        
        [System.Xml.Serialization.XmlEnumAttribute("PKR")]
        PKR,
        
        [System.Xml.Serialization.XmlEnumAttribute("PLN")]
        PLN,
        
        [System.Xml.Serialization.XmlEnumAttribute("PYG")]
        PYG,
        
        [System.Xml.Serialization.XmlEnumAttribute("QAR")]
        QAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("ROL")]
        ROL,
        
        [System.Xml.Serialization.XmlEnumAttribute("RUB")]
        RUB,
        
        [System.Xml.Serialization.XmlEnumAttribute("RWF")]
        RWF,
        
        [System.Xml.Serialization.XmlEnumAttribute("SAR")]
        SAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("SBD")]
        SBD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SCR")]
        SCR,
        
        [System.Xml.Serialization.XmlEnumAttribute("SDD")]
        SDD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SEK")]
        SEK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SGD")]
        SGD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SHP")]
        SHP,
        
        [System.Xml.Serialization.XmlEnumAttribute("SIT")]
        SIT,
        
        [System.Xml.Serialization.XmlEnumAttribute("SKK")]
        SKK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SLL")]
        SLL,
        
        [System.Xml.Serialization.XmlEnumAttribute("SOS")]
        SOS,
        
        [System.Xml.Serialization.XmlEnumAttribute("SRG")]
        SRG,
        
        [System.Xml.Serialization.XmlEnumAttribute("STD")]
        STD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SVC")]
        SVC,
        
        [System.Xml.Serialization.XmlEnumAttribute("SYP")]
        SYP,
        
        [System.Xml.Serialization.XmlEnumAttribute("SZL")]
        SZL,
        
        [System.Xml.Serialization.XmlEnumAttribute("THB")]
        THB,
        
        [System.Xml.Serialization.XmlEnumAttribute("TJS")]
        TJS,
        
        [System.Xml.Serialization.XmlEnumAttribute("TMM")]
        TMM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TND")]
        TND,
        
        [System.Xml.Serialization.XmlEnumAttribute("TOP")]
        TOP,
        
        [System.Xml.Serialization.XmlEnumAttribute("TRL")]
        TRL,
        
        [System.Xml.Serialization.XmlEnumAttribute("TTD")]
        TTD,
        
        [System.Xml.Serialization.XmlEnumAttribute("TWD")]
        TWD,
        
        [System.Xml.Serialization.XmlEnumAttribute("TZS")]
        TZS,
        
        [System.Xml.Serialization.XmlEnumAttribute("UAH")]
        UAH,
        
        [System.Xml.Serialization.XmlEnumAttribute("UGX")]
        UGX,
        
        [System.Xml.Serialization.XmlEnumAttribute("USD")]
        USD,
        
        [System.Xml.Serialization.XmlEnumAttribute("UYU")]
        UYU,
        
        [System.Xml.Serialization.XmlEnumAttribute("UZS")]
        UZS,
        
        [System.Xml.Serialization.XmlEnumAttribute("VEB")]
        VEB,
        
        [System.Xml.Serialization.XmlEnumAttribute("VND")]
        VND,
        
        [System.Xml.Serialization.XmlEnumAttribute("VUV")]
        VUV,
        
        [System.Xml.Serialization.XmlEnumAttribute("WST")]
        WST,
        
        [System.Xml.Serialization.XmlEnumAttribute("XAF")]
        XAF,
        
        [System.Xml.Serialization.XmlEnumAttribute("XAG")]
        XAG,
        
        [System.Xml.Serialization.XmlEnumAttribute("XAU")]
        XAU,
        
        [System.Xml.Serialization.XmlEnumAttribute("XCD")]
        XCD,
        
        [System.Xml.Serialization.XmlEnumAttribute("XDR")]
        XDR,
        
        [System.Xml.Serialization.XmlEnumAttribute("XOF")]
        XOF,
        
        [System.Xml.Serialization.XmlEnumAttribute("XPD")]
        XPD,
        
        [System.Xml.Serialization.XmlEnumAttribute("XPF")]
        XPF,
        
        [System.Xml.Serialization.XmlEnumAttribute("XPT")]
        XPT,
        
        [System.Xml.Serialization.XmlEnumAttribute("YER")]
        YER,
        
        [System.Xml.Serialization.XmlEnumAttribute("YUM")]
        YUM,
        
        [System.Xml.Serialization.XmlEnumAttribute("ZAR")]
        ZAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("ZMK")]
        ZMK,
        
        [System.Xml.Serialization.XmlEnumAttribute("ZWD")]
        ZWD,
    }
}
