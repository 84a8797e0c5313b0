namespace Niem.Iso4217.v20 {
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/iso_4217/2.0", TypeName="CurrencyCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute("CurrencyCodeSimpleType", Namespace="http://niem.gov/niem/iso_4217/2.0", IsNullable=false)]
    public enum CurrencyCodeSimpleType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ADP")]
        ADP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AED")]
        AED,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AFA")]
        AFA,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ALL")]
        ALL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AMD")]
        AMD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ANG")]
        ANG,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AON")]
        AON,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AOR")]
        AOR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ARS")]
        ARS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ATS")]
        ATS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AUD")]
        AUD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AWG")]
        AWG,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AZM")]
        AZM,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BAM")]
        BAM,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BBD")]
        BBD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BDT")]
        BDT,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BEF")]
        BEF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BGL")]
        BGL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BGN")]
        BGN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BHD")]
        BHD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BIF")]
        BIF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BMD")]
        BMD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BND")]
        BND,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BRL")]
        BRL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BSD")]
        BSD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BTN")]
        BTN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BWP")]
        BWP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BYR")]
        BYR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BZD")]
        BZD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CAD")]
        CAD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CDF")]
        CDF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CHF")]
        CHF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CLF")]
        CLF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CLP")]
        CLP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CNY")]
        CNY,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("COP")]
        COP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CRC")]
        CRC,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CUP")]
        CUP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CVE")]
        CVE,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CYP")]
        CYP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CZK")]
        CZK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DEM")]
        DEM,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DJF")]
        DJF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DKK")]
        DKK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DOP")]
        DOP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DZD")]
        DZD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ECS")]
        ECS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ECV")]
        ECV,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EEK")]
        EEK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EGP")]
        EGP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ERN")]
        ERN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ESP")]
        ESP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ETB")]
        ETB,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EUR")]
        EUR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FIM")]
        FIM,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FJD")]
        FJD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FKP")]
        FKP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FRF")]
        FRF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GBP")]
        GBP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GEL")]
        GEL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GHC")]
        GHC,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GIP")]
        GIP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GMD")]
        GMD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GNF")]
        GNF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GRD")]
        GRD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GTQ")]
        GTQ,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GWP")]
        GWP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GYD")]
        GYD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HKD")]
        HKD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HNL")]
        HNL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HRK")]
        HRK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HTG")]
        HTG,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HUF")]
        HUF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IDR")]
        IDR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IEP")]
        IEP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ILS")]
        ILS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("INR")]
        INR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IQD")]
        IQD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IRR")]
        IRR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ISK")]
        ISK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ITL")]
        ITL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JMD")]
        JMD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JOD")]
        JOD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JPY")]
        JPY,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KES")]
        KES,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KGS")]
        KGS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KHR")]
        KHR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KMF")]
        KMF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KPW")]
        KPW,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KRW")]
        KRW,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KWD")]
        KWD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KYD")]
        KYD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KZT")]
        KZT,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LAK")]
        LAK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LBP")]
        LBP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LKR")]
        LKR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LRD")]
        LRD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LSL")]
        LSL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LTL")]
        LTL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LUF")]
        LUF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LVL")]
        LVL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LYD")]
        LYD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MAD")]
        MAD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MDL")]
        MDL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MGF")]
        MGF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MKD")]
        MKD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MMK")]
        MMK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MNT")]
        MNT,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MOP")]
        MOP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MRO")]
        MRO,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MTL")]
        MTL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MUR")]
        MUR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MVR")]
        MVR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MWK")]
        MWK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MXN")]
        MXN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MXV")]
        MXV,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MYR")]
        MYR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MZM")]
        MZM,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NAD")]
        NAD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NGN")]
        NGN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NIO")]
        NIO,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NLG")]
        NLG,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NOK")]
        NOK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NPR")]
        NPR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NZD")]
        NZD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OMR")]
        OMR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PAB")]
        PAB,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PEN")]
        PEN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PGK")]
        PGK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PHP")]
        PHP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PKR")]
        PKR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PLN")]
        PLN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PTE")]
        PTE,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PYG")]
        PYG,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("QAR")]
        QAR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ROL")]
        ROL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RUB")]
        RUB,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RUR")]
        RUR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RWF")]
        RWF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SAR")]
        SAR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SBD")]
        SBD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SCR")]
        SCR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SDD")]
        SDD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SEK")]
        SEK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SGD")]
        SGD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SHP")]
        SHP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SIT")]
        SIT,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SKK")]
        SKK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SLL")]
        SLL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SOS")]
        SOS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SRG")]
        SRG,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("STD")]
        STD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SVC")]
        SVC,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SYP")]
        SYP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SZL")]
        SZL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("THB")]
        THB,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TJR")]
        TJR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TJS")]
        TJS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TMM")]
        TMM,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TND")]
        TND,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TOP")]
        TOP,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TPE")]
        TPE,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TRL")]
        TRL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TTD")]
        TTD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TWD")]
        TWD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TZS")]
        TZS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UAH")]
        UAH,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UGX")]
        UGX,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("USD")]
        USD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("USN")]
        USN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("USS")]
        USS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UYU")]
        UYU,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UZS")]
        UZS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VEB")]
        VEB,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VND")]
        VND,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VUV")]
        VUV,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WST")]
        WST,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XAF")]
        XAF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XAG")]
        XAG,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XAU")]
        XAU,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XBA")]
        XBA,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XBB")]
        XBB,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XBC")]
        XBC,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XBD")]
        XBD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XCD")]
        XCD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XDR")]
        XDR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XFO")]
        XFO,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XFU")]
        XFU,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XOF")]
        XOF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XPD")]
        XPD,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XPF")]
        XPF,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XPT")]
        XPT,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XTS")]
        XTS,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XXX")]
        XXX,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("YER")]
        YER,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("YUM")]
        YUM,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZAL")]
        ZAL,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZAR")]
        ZAR,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZMK")]
        ZMK,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZRN")]
        ZRN,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZWD")]
        ZWD,
    }
}
