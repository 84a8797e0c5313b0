namespace Niem.fbi.v20 {
    
    
    /// <remarks/>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0")]
    [System.Xml.Serialization.XmlRootAttribute("LISCodeSimpleType", Namespace="http://niem.gov/niem/fbi/2.0", IsNullable=false)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public enum LISCodeSimpleType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AA")]
        AA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AB")]
        AB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AD")]
        AD,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("AH")]
        AH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AI")]
        AI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AJ")]
        AJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AK")]
        AK,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("AP")]
        AP,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("AX")]
        AX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("AZ")]
        AZ,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("BI")]
        BI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BJ")]
        BJ,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("BW")]
        BW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BX")]
        BX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BY")]
        BY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("BZ")]
        BZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CA")]
        CA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CB")]
        CB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CC")]
        CC,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("CL")]
        CL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CM")]
        CM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CO")]
        CO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("CP")]
        CP,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("CZ")]
        CZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DA")]
        DA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DB")]
        DB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DC")]
        DC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DD")]
        DD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DE")]
        DE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DF")]
        DF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DG")]
        DG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DH")]
        DH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DI")]
        DI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DJ")]
        DJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DK")]
        DK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DL")]
        DL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DM")]
        DM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DN")]
        DN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DO")]
        DO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DP")]
        DP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DR")]
        DR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DS")]
        DS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DT")]
        DT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DV")]
        DV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("DW")]
        DW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EE")]
        EE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EK")]
        EK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EL")]
        EL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EN")]
        EN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EO")]
        EO,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("EY")]
        EY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("EZ")]
        EZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FA")]
        FA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FC")]
        FC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FD")]
        FD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FG")]
        FG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FJ")]
        FJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FL")]
        FL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FN")]
        FN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FO")]
        FO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FP")]
        FP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FR")]
        FR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FS")]
        FS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("FX")]
        FX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GA")]
        GA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GB")]
        GB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GC")]
        GC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GD")]
        GD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GE")]
        GE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GF")]
        GF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GG")]
        GG,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("GM")]
        GM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GN")]
        GN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GO")]
        GO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GP")]
        GP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GR")]
        GR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GS")]
        GS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GT")]
        GT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GU")]
        GU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GY")]
        GY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("GZ")]
        GZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HD")]
        HD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HE")]
        HE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HI")]
        HI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HK")]
        HK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HL")]
        HL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HN")]
        HN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HO")]
        HO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HR")]
        HR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HS")]
        HS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HT")]
        HT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("HU")]
        HU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IA")]
        IA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IB")]
        IB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IC")]
        IC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ID")]
        ID,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IE")]
        IE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("II")]
        II,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IL")]
        IL,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("IQ")]
        IQ,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("IU")]
        IU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IW")]
        IW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IX")]
        IX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("IY")]
        IY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JA")]
        JA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JE")]
        JE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JI")]
        JI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JL")]
        JL,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("JR")]
        JR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("JU")]
        JU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KB")]
        KB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KC")]
        KC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KE")]
        KE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KH")]
        KH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KI")]
        KI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KK")]
        KK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KN")]
        KN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KO")]
        KO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KP")]
        KP,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("KW")]
        KW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KY")]
        KY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("KZ")]
        KZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LA")]
        LA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LB")]
        LB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LC")]
        LC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LD")]
        LD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LE")]
        LE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LF")]
        LF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LH")]
        LH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LI")]
        LI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LL")]
        LL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LN")]
        LN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LO")]
        LO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("LP")]
        LP,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("LX")]
        LX,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("ME")]
        ME,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("MM")]
        MM,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("MS")]
        MS,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("MW")]
        MW,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("NA")]
        NA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NB")]
        NB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NC")]
        NC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ND")]
        ND,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("NJ")]
        NJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NK")]
        NK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NL")]
        NL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NM")]
        NM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NN")]
        NN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NO")]
        NO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NP")]
        NP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NQ")]
        NQ,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("NV")]
        NV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NW")]
        NW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NX")]
        NX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NY")]
        NY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("NZ")]
        NZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OA")]
        OA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OC")]
        OC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OF")]
        OF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OG")]
        OG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OH")]
        OH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OI")]
        OI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OK")]
        OK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OM")]
        OM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ON")]
        ON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OO")]
        OO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OR")]
        OR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OS")]
        OS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("OT")]
        OT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PA")]
        PA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PB")]
        PB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PC")]
        PC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PD")]
        PD,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("PI")]
        PI,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("PN")]
        PN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PO")]
        PO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PQ")]
        PQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PR")]
        PR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PS")]
        PS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PT")]
        PT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PU")]
        PU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PV")]
        PV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PW")]
        PW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("QA")]
        QA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("QR")]
        QR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("QU")]
        QU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RA")]
        RA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RB")]
        RB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RC")]
        RC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RE")]
        RE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RF")]
        RF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RG")]
        RG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RH")]
        RH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RI")]
        RI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RL")]
        RL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RR")]
        RR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RS")]
        RS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RU")]
        RU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RV")]
        RV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RW")]
        RW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("RY")]
        RY,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("SD")]
        SD,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("SJ")]
        SJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SK")]
        SK,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("SQ")]
        SQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SR")]
        SR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SS")]
        SS,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("SY")]
        SY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SZ")]
        SZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TA")]
        TA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TB")]
        TB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TC")]
        TC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TD")]
        TD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TE")]
        TE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TF")]
        TF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TG")]
        TG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TH")]
        TH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TJ")]
        TJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TK")]
        TK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TL")]
        TL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TM")]
        TM,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("TR")]
        TR,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("TY")]
        TY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TZ")]
        TZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UC")]
        UC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UG")]
        UG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UK")]
        UK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UM")]
        UM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UR")]
        UR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("US")]
        US,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("UT")]
        UT,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("VA")]
        VA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VB")]
        VB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VC")]
        VC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VI")]
        VI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VL")]
        VL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VT")]
        VT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VV")]
        VV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VY")]
        VY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("VZ")]
        VZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WA")]
        WA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WB")]
        WB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WD")]
        WD,
        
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
        [System.Xml.Serialization.XmlEnumAttribute("WK")]
        WK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WL")]
        WL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WN")]
        WN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WS")]
        WS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WT")]
        WT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WV")]
        WV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("WY")]
        WY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("XX")]
        XX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("YG")]
        YG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("YO")]
        YO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("YT")]
        YT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("YU")]
        YU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("YY")]
        YY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZA")]
        ZA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZB")]
        ZB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZC")]
        ZC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZD")]
        ZD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZI")]
        ZI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZM")]
        ZM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZO")]
        ZO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ZR")]
        ZR,
    }
}
