namespace Niem.Fips104.v20 {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fips_10-4/2.0", TypeName="CountryCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/fips_10-4/2.0", IsNullable=false, ElementName="CountryCodeSimpleType")]
    public enum CountryCodeSimpleType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AA")]
        AA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AC")]
        AC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AE")]
        AE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AF")]
        AF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AG")]
        AG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AJ")]
        AJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AL")]
        AL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AM")]
        AM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AN")]
        AN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AO")]
        AO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AQ")]
        AQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AR")]
        AR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AS")]
        AS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AT")]
        AT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AU")]
        AU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AV")]
        AV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AY")]
        AY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BA")]
        BA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BB")]
        BB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BC")]
        BC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BD")]
        BD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BE")]
        BE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BF")]
        BF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BG")]
        BG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BH")]
        BH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BK")]
        BK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BL")]
        BL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BM")]
        BM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BN")]
        BN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BO")]
        BO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BP")]
        BP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BQ")]
        BQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BR")]
        BR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BS")]
        BS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BT")]
        BT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BU")]
        BU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BV")]
        BV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BX")]
        BX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BY")]
        BY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CA")]
        CA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CB")]
        CB,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CD")]
        CD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CE")]
        CE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CF")]
        CF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CG")]
        CG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CH")]
        CH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CI")]
        CI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CJ")]
        CJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CK")]
        CK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CM")]
        CM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CN")]
        CN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CO")]
        CO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CQ")]
        CQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CR")]
        CR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CS")]
        CS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CT")]
        CT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CU")]
        CU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CV")]
        CV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CW")]
        CW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CY")]
        CY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DA")]
        DA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DJ")]
        DJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DO")]
        DO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DQ")]
        DQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DR")]
        DR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EC")]
        EC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EG")]
        EG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EI")]
        EI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EK")]
        EK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EN")]
        EN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ER")]
        ER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ES")]
        ES,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ET")]
        ET,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EU")]
        EU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EZ")]
        EZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FG")]
        FG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FI")]
        FI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FJ")]
        FJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FK")]
        FK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FM")]
        FM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FO")]
        FO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FP")]
        FP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FQ")]
        FQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FR")]
        FR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FS")]
        FS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GA")]
        GA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GB")]
        GB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GG")]
        GG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GH")]
        GH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GI")]
        GI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GJ")]
        GJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GK")]
        GK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GL")]
        GL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GM")]
        GM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GO")]
        GO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GP")]
        GP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GQ")]
        GQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GR")]
        GR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GT")]
        GT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GV")]
        GV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GY")]
        GY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GZ")]
        GZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HA")]
        HA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HK")]
        HK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HM")]
        HM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HO")]
        HO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HQ")]
        HQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HR")]
        HR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HU")]
        HU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IC")]
        IC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ID")]
        ID,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IM")]
        IM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IN")]
        IN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IO")]
        IO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IP")]
        IP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IR")]
        IR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IS")]
        IS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IT")]
        IT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IV")]
        IV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IZ")]
        IZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JA")]
        JA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JE")]
        JE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JM")]
        JM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JN")]
        JN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JO")]
        JO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JQ")]
        JQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JU")]
        JU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KE")]
        KE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KG")]
        KG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KN")]
        KN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KQ")]
        KQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KR")]
        KR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KS")]
        KS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KT")]
        KT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KU")]
        KU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KZ")]
        KZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LA")]
        LA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LE")]
        LE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LG")]
        LG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LH")]
        LH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LI")]
        LI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LO")]
        LO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LQ")]
        LQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LS")]
        LS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LT")]
        LT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LU")]
        LU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LY")]
        LY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MA")]
        MA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MB")]
        MB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MC")]
        MC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MD")]
        MD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MF")]
        MF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MG")]
        MG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MH")]
        MH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MI")]
        MI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MJ")]
        MJ,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MK")]
        MK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ML")]
        ML,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MN")]
        MN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MO")]
        MO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MP")]
        MP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MQ")]
        MQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MR")]
        MR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MT")]
        MT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MU")]
        MU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MV")]
        MV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MX")]
        MX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MY")]
        MY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("MZ")]
        MZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NC")]
        NC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NE")]
        NE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NF")]
        NF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NG")]
        NG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NH")]
        NH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NI")]
        NI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NL")]
        NL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NM")]
        NM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NO")]
        NO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NP")]
        NP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NR")]
        NR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NS")]
        NS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NT")]
        NT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NU")]
        NU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NZ")]
        NZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OS")]
        OS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PA")]
        PA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PC")]
        PC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PE")]
        PE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PF")]
        PF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PG")]
        PG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PK")]
        PK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PL")]
        PL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PM")]
        PM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PO")]
        PO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PP")]
        PP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PS")]
        PS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PU")]
        PU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("QA")]
        QA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RB")]
        RB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RE")]
        RE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RM")]
        RM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RO")]
        RO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RP")]
        RP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RQ")]
        RQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RS")]
        RS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RW")]
        RW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SA")]
        SA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SB")]
        SB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SC")]
        SC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SE")]
        SE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SF")]
        SF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SG")]
        SG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SH")]
        SH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SI")]
        SI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SL")]
        SL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SM")]
        SM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SN")]
        SN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SO")]
        SO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SP")]
        SP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ST")]
        ST,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SU")]
        SU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SV")]
        SV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SW")]
        SW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SX")]
        SX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SY")]
        SY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SZ")]
        SZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TD")]
        TD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TE")]
        TE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TH")]
        TH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TI")]
        TI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TK")]
        TK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TL")]
        TL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TN")]
        TN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TO")]
        TO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TP")]
        TP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TS")]
        TS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TT")]
        TT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TU")]
        TU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TV")]
        TV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TW")]
        TW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TX")]
        TX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TZ")]
        TZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UF")]
        UF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UG")]
        UG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UK")]
        UK,
        
        [System.Xml.Serialization.XmlEnumAttribute("UN")]
        _UN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UP")]
        UP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("US")]
        US,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UV")]
        UV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UY")]
        UY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UZ")]
        UZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VC")]
        VC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VE")]
        VE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VI")]
        VI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VM")]
        VM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VQ")]
        VQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VT")]
        VT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WA")]
        WA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WE")]
        WE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WF")]
        WF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WI")]
        WI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WQ")]
        WQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WS")]
        WS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WZ")]
        WZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("YM")]
        YM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZA")]
        ZA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZI")]
        ZI,
    }
}
