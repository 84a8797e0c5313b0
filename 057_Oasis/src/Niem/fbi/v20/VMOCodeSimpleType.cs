namespace Niem.fbi.v20 {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="VMOCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://niem.gov/niem/fbi/2.0", IsNullable=false, ElementName="VMOCodeSimpleType")]
    public enum VMOCodeSimpleType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("002")]
        Item002,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("100")]
        Item100,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("102")]
        Item102,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("105")]
        Item105,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("110")]
        Item110,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("113")]
        Item113,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("120")]
        Item120,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("122")]
        Item122,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("124")]
        Item124,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("125")]
        Item125,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("128")]
        Item128,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("129")]
        Item129,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("130")]
        Item130,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("131")]
        Item131,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("140")]
        Item140,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("150")]
        Item150,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("151")]
        Item151,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("160")]
        Item160,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("164")]
        Item164,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("18")]
        Item18,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("180")]
        Item180,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("190")]
        Item190,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("1GL")]
        Item1GL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("1LS")]
        Item1LS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("20")]
        Item20,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("200")]
        Item200,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("203")]
        Item203,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("206")]
        Item206,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("208")]
        Item208,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("210")]
        Item210,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("219")]
        Item219,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("220")]
        Item220,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("228")]
        Item228,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("230")]
        Item230,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("240")]
        Item240,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("244")]
        Item244,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("245")]
        Item245,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("24L")]
        Item24L,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("24Z")]
        Item24Z,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("25")]
        Item25,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("250")]
        Item250,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("260")]
        Item260,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("26P")]
        Item26P,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("26S")]
        Item26S,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("28")]
        Item28,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("280")]
        Item280,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("28I")]
        Item28I,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("2CV")]
        Item2CV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("2P2")]
        Item2P2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("2SX")]
        Item2SX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("2ZX")]
        Item2ZX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("30")]
        Item30,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("300")]
        Item300,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("304")]
        Item304,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("308")]
        Item308,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("310")]
        Item310,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("311")]
        Item311,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("318")]
        Item318,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("320")]
        Item320,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("323")]
        Item323,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("325")]
        Item325,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("328")]
        Item328,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("32I")]
        Item32I,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("330")]
        Item330,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("340")]
        Item340,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("348")]
        Item348,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("34L")]
        Item34L,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("350")]
        Item350,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("356")]
        Item356,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("360")]
        Item360,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("380")]
        Item380,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("38L")]
        Item38L,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("3GT")]
        Item3GT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("3L")]
        Item3L,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("3TI")]
        Item3TI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("400")]
        Item400,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("403")]
        Item403,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("404")]
        Item404,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("405")]
        Item405,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("412")]
        Item412,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("420")]
        Item420,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("425")]
        Item425,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("42L")]
        Item42L,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("430")]
        Item430,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("440")]
        Item440,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("442")]
        Item442,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("444")]
        Item444,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("45")]
        Item45,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("450")]
        Item450,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("456")]
        Item456,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("4R")]
        Item4R,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("4RN")]
        Item4RN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("500")]
        Item500,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("504")]
        Item504,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("505")]
        Item505,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("510")]
        Item510,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("512")]
        Item512,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("520")]
        Item520,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("524")]
        Item524,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("525")]
        Item525,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("528")]
        Item528,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("530")]
        Item530,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("533")]
        Item533,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("535")]
        Item535,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("540")]
        Item540,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("544")]
        Item544,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("545")]
        Item545,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("550")]
        Item550,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("560")]
        Item560,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("575")]
        Item575,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("60")]
        Item60,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("600")]
        Item600,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("604")]
        Item604,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("61")]
        Item61,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("610")]
        Item610,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("612")]
        Item612,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("616")]
        Item616,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("618")]
        Item618,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("62")]
        Item62,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("626")]
        Item626,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("630")]
        Item630,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("633")]
        Item633,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("635")]
        Item635,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("645")]
        Item645,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("650")]
        Item650,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("710")]
        Item710,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("733")]
        Item733,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("735")]
        Item735,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("740")]
        Item740,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("745")]
        Item745,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("74I")]
        Item74I,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("75")]
        Item75,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("750")]
        Item750,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("75L")]
        Item75L,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("760")]
        Item760,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("765")]
        Item765,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("780")]
        Item780,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("7LR")]
        Item7LR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("808")]
        Item808,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("810")]
        Item810,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("825")]
        Item825,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("827")]
        Item827,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("84C")]
        Item84C,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("850")]
        Item850,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("85C")]
        Item85C,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("85F")]
        Item85F,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("88")]
        Item88,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("880")]
        Item880,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("900")]
        Item900,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("90A")]
        Item90A,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("911")]
        Item911,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("912")]
        Item912,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("914")]
        Item914,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("92")]
        Item92,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("924")]
        Item924,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("928")]
        Item928,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("929")]
        Item929,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("93")]
        Item93,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("930")]
        Item930,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("940")]
        Item940,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("944")]
        Item944,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("95")]
        Item95,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("96")]
        Item96,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("960")]
        Item960,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("968")]
        Item968,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("97")]
        Item97,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("98")]
        Item98,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("99")]
        Item99,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="A10")]
        A10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="A2")]
        A2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="A3")]
        A3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="A40")]
        A40,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="A55")]
        A55,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="A60")]
        A60,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="A80")]
        A80,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="A90")]
        A90,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AA4")]
        AA4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AA6")]
        AA6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AA8")]
        AA8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AAV")]
        AAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ABV")]
        ABV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ACC")]
        ACC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ACUR-EL")]
        ACUREL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ACV")]
        ACV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ADV")]
        ADV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AER")]
        AER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AGT")]
        AGT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ALI")]
        ALI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ALL")]
        ALL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ALO")]
        ALO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ALP")]
        ALP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ALR")]
        ALR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ALT")]
        ALT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AM6")]
        AM6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AMA")]
        AMA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AMB")]
        AMB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AMG")]
        AMG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AMX")]
        AMX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ANG")]
        ANG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AOW")]
        AOW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="APO")]
        APO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ARI")]
        ARI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ARM")]
        ARM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ARN")]
        ARN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ARO")]
        ARO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ARR")]
        ARR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AS4")]
        AS4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AS6")]
        AS6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AS8")]
        AS8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ASC")]
        ASC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ASP")]
        ASP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AST")]
        AST,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ATL")]
        ATL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ATO")]
        ATO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ATR")]
        ATR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AUD")]
        AUD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AUR")]
        AUR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AV")]
        AV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AVA")]
        AVA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AVE")]
        AVE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AVN")]
        AVN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AVO")]
        AVO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AX")]
        AX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AXI")]
        AXI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AXX")]
        AXX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AZR")]
        AZR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AZT")]
        AZT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="AZU")]
        AZU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="B20")]
        B20,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="B22")]
        B22,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="B23")]
        B23,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="B25")]
        B25,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="B26")]
        B26,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="B30")]
        B30,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="B40")]
        B40,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BAC")]
        BAC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BAL")]
        BAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BAR")]
        BAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BAV")]
        BAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BEA")]
        BEA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BEL")]
        BEL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BER")]
        BER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BET")]
        BET,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BIS")]
        BIS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BIT")]
        BIT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BJA")]
        BJA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BLM")]
        BLM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BLZ")]
        BLZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BOB")]
        BOB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BON")]
        BON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BOR")]
        BOR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BOX")]
        BOX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BRA")]
        BRA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BRE")]
        BRE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BRK")]
        BRK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BRO")]
        BRO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BRT")]
        BRT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BRW")]
        BRW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BRZ")]
        BRZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BUG")]
        BUG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BVD")]
        BVD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="BWD")]
        BWD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C10")]
        C10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C15")]
        C15,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C22")]
        C22,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C23")]
        C23,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C24")]
        C24,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C25")]
        C25,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C28")]
        C28,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C32")]
        C32,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C35")]
        C35,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C36")]
        C36,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C43")]
        C43,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C55")]
        C55,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C65")]
        C65,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C70")]
        C70,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="C8")]
        C8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAB")]
        CAB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAL")]
        CAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAM")]
        CAM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAN")]
        CAN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAP")]
        CAP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAR")]
        CAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAT")]
        CAT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAV")]
        CAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CAY")]
        CAY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CBO")]
        CBO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CBT")]
        CBT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CCR")]
        CCR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CE")]
        CE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CEL")]
        CEL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CEN")]
        CEN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CH2")]
        CH2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CHA")]
        CHA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CHI")]
        CHI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CHK")]
        CHK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CHL")]
        CHL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CHM")]
        CHM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CIM")]
        CIM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CIR")]
        CIR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CIT")]
        CIT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CIV")]
        CIV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CJ5")]
        CJ5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CJ6")]
        CJ6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CJ7")]
        CJ7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CJ8")]
        CJ8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CK5")]
        CK5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CL")]
        CL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CL3")]
        CL3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CL4")]
        CL4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CL5")]
        CL5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CL6")]
        CL6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CLA")]
        CLA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CLD")]
        CLD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CLI")]
        CLI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CLR")]
        CLR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CLT")]
        CLT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CM6")]
        CM6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CMD")]
        CMD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CMM")]
        CMM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CMP")]
        CMP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CNC")]
        CNC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CNF")]
        CNF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CNT")]
        CNT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="COA")]
        COA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="COB")]
        COB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="COL")]
        COL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="COM")]
        COM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CON")]
        CON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="COQ")]
        COQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="COR")]
        COR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="COU")]
        COU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="COY")]
        COY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CPE")]
        CPE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CPR")]
        CPR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CPS")]
        CPS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRA")]
        CRA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRE")]
        CRE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRF")]
        CRF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRK")]
        CRK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRL")]
        CRL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRO")]
        CRO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRS")]
        CRS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRU")]
        CRU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRV")]
        CRV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CSM")]
        CSM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CST")]
        CST,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CSX")]
        CSX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CTA")]
        CTA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CTS")]
        CTS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CTV")]
        CTV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CTY")]
        CTY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CUS")]
        CUS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CUT")]
        CUT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CVC")]
        CVC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CVN")]
        CVN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CVR")]
        CVR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CVT")]
        CVT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CW1")]
        CW1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CW2")]
        CW2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CW3")]
        CW3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CX7")]
        CX7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CYC")]
        CYC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CYL")]
        CYL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="CYN")]
        CYN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="D19")]
        D19,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="D21")]
        D21,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DAK")]
        DAK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DAR")]
        DAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DAS")]
        DAS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DAU")]
        DAU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DAY")]
        DAY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DB5")]
        DB5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DB6")]
        DB6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DB7")]
        DB7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DB9")]
        DB9,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DEA")]
        DEA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DED")]
        DED,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DEF")]
        DEF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DEL")]
        DEL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DEM")]
        DEM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DEN")]
        DEN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DEV")]
        DEV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DIA")]
        DIA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DIP")]
        DIP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DIS")]
        DIS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DL")]
        DL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DLM")]
        DLM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DLT")]
        DLT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DP")]
        DP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DRA")]
        DRA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DTS")]
        DTS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DUE")]
        DUE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DUN")]
        DUN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DUR")]
        DUR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DUS")]
        DUS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="DYN")]
        DYN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="E10")]
        E10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="E30")]
        E30,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="E32")]
        E32,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="E42")]
        E42,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="E43")]
        E43,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="E45")]
        E45,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="E50")]
        E50,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="E55")]
        E55,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EAG")]
        EAG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EC1")]
        EC1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EC2")]
        EC2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EC3")]
        EC3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ECL")]
        ECL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ECO")]
        ECO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ECP")]
        ECP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EDV")]
        EDV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EGT")]
        EGT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EL")]
        EL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ELA")]
        ELA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ELC")]
        ELC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ELD")]
        ELD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ELE")]
        ELE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ELI")]
        ELI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ELL")]
        ELL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ELN")]
        ELN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ELS")]
        ELS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ENC")]
        ENC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ENS")]
        ENS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ENT")]
        ENT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ENV")]
        ENV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ENZ")]
        ENZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EPC")]
        EPC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EPD")]
        EPD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EPI")]
        EPI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EQX")]
        EQX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ESC")]
        ESC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ESP")]
        ESP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EST")]
        EST,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ETO")]
        ETO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ETY")]
        ETY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EUR")]
        EUR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EV1")]
        EV1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EVE")]
        EVE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EVP")]
        EVP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EXC")]
        EXC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EXE")]
        EXE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="EXP")]
        EXP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F10")]
        F10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F15")]
        F15,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F25")]
        F25,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F35")]
        F35,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F40")]
        F40,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F45")]
        F45,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F55")]
        F55,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F65")]
        F65,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="F85")]
        F85,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FAB")]
        FAB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FAI")]
        FAI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FAL")]
        FAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FAR")]
        FAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FAV")]
        FAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FB")]
        FB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FBD")]
        FBD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FCX")]
        FCX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FE")]
        FE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FE2")]
        FE2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FES")]
        FES,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FGO")]
        FGO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FIE")]
        FIE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FIR")]
        FIR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FIT")]
        FIT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FJC")]
        FJC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FLA")]
        FLA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FLE")]
        FLE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FLM")]
        FLM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FLS")]
        FLS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FNZ")]
        FNZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FOC")]
        FOC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FOR")]
        FOR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FOX")]
        FOX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FPR")]
        FPR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FRD")]
        FRD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FRE")]
        FRE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FRF")]
        FRF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FRO")]
        FRO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FRS")]
        FRS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FRT")]
        FRT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FRY")]
        FRY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FSY")]
        FSY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FUL")]
        FUL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FUR")]
        FUR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FUS")]
        FUS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FUT")]
        FUT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FX3")]
        FX3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FX4")]
        FX4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="FZA")]
        FZA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G20")]
        G20,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G25")]
        G25,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G35")]
        G35,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G4")]
        G4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G40")]
        G40,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G43")]
        G43,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G45")]
        G45,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G47")]
        G47,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G5")]
        G5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G50")]
        G50,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G55")]
        G55,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G6")]
        G6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="G75")]
        G75,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GAL")]
        GAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GCH")]
        GCH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GHI")]
        GHI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GIP")]
        GIP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GIS")]
        GIS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GIT")]
        GIT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GIU")]
        GIU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GL")]
        GL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLC")]
        GLC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLD")]
        GLD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLE")]
        GLE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLF")]
        GLF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLS")]
        GLS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLT")]
        GLT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLW")]
        GLW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLX")]
        GLX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GMQ")]
        GMQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GOF")]
        GOF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GOG")]
        GOG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GOL")]
        GOL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GON")]
        GON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GPA")]
        GPA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GRA")]
        GRA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GRD")]
        GRD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GRE")]
        GRE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GRM")]
        GRM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GRT")]
        GRT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GS")]
        GS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GS3")]
        GS3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GS4")]
        GS4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GSP")]
        GSP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GST")]
        GST,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GT")]
        GT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GT0")]
        GT0,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GT6")]
        GT6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GTI")]
        GTI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GTP")]
        GTP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GTV")]
        GTV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GTX")]
        GTX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GVT")]
        GVT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="GVY")]
        GVY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HAN")]
        HAN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HAW")]
        HAW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HEA")]
        HEA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HEL")]
        HEL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HER")]
        HER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HGH")]
        HGH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HHR")]
        HHR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HLX")]
        HLX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HOL")]
        HOL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HOM")]
        HOM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HON")]
        HON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HOR")]
        HOR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HOT")]
        HOT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HU2")]
        HU2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HU3")]
        HU3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HUM")]
        HUM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="HUS")]
        HUS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="I30")]
        I30,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="I35")]
        I35,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ID9")]
        ID9,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="IMA")]
        IMA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="IMP")]
        IMP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="IND")]
        IND,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="INS")]
        INS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="INT")]
        INT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="INV")]
        INV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ION")]
        ION,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="IPR")]
        IPR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="IS3")]
        IS3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ISA")]
        ISA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ISE")]
        ISE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ITA")]
        ITA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="J10")]
        J10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="J12")]
        J12,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="J20")]
        J20,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="J30")]
        J30,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="J72")]
        J72,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JAC")]
        JAC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JAL")]
        JAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JAR")]
        JAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JAV")]
        JAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JEP")]
        JEP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JET")]
        JET,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JMY")]
        JMY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JTF")]
        JTF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JTS")]
        JTS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="JUS")]
        JUS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KA")]
        KA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KAD")]
        KAD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KAL")]
        KAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KAP")]
        KAP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KAR")]
        KAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KHA")]
        KHA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KIN")]
        KIN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KOM")]
        KOM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KOR")]
        KOR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KR")]
        KR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="KR1")]
        KR1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="L43")]
        L43,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="L45")]
        L45,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="L47")]
        L47,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="L6")]
        L6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="L7")]
        L7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LAF")]
        LAF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LAG")]
        LAG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LAN")]
        LAN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LAR")]
        LAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LAS")]
        LAS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LAU")]
        LAU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LBN")]
        LBN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LBY")]
        LBY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LCR")]
        LCR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LEB")]
        LEB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LEC")]
        LEC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LEG")]
        LEG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LEM")]
        LEM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LEO")]
        LEO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LES")]
        LES,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LHS")]
        LHS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LID")]
        LID,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LIL")]
        LIL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LIM")]
        LIM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LK3")]
        LK3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LK5")]
        LK5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LMA")]
        LMA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LN7")]
        LN7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LON")]
        LON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LOT")]
        LOT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LOY")]
        LOY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LR")]
        LR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LR3")]
        LR3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LS")]
        LS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LS6")]
        LS6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LS8")]
        LS8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LT2")]
        LT2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LTC")]
        LTC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LTD")]
        LTD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LUC")]
        LUC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LUM")]
        LUM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LUV")]
        LUV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LUX")]
        LUX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LW")]
        LW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LX")]
        LX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="LYN")]
        LYN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="M12")]
        M12,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="M3")]
        M3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="M30")]
        M30,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="M35")]
        M35,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="M45")]
        M45,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="M5")]
        M5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="M50")]
        M50,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="M6")]
        M6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAG")]
        MAG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAI")]
        MAI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAL")]
        MAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAN")]
        MAN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAR")]
        MAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAT")]
        MAT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAU")]
        MAU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAV")]
        MAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MAX")]
        MAX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MC1")]
        MC1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MCB")]
        MCB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MDX")]
        MDX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MEA")]
        MEA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MED")]
        MED,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MER")]
        MER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MET")]
        MET,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MEX")]
        MEX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MG1")]
        MG1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MGA")]
        MGA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MGB")]
        MGB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MGC")]
        MGC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MGG")]
        MGG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MGO")]
        MGO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MGT")]
        MGT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MIA")]
        MIA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MIC")]
        MIC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MID")]
        MID,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MIG")]
        MIG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MII")]
        MII,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MIL")]
        MIL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MIN")]
        MIN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MIR")]
        MIR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MIS")]
        MIS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MIU")]
        MIU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MK2")]
        MK2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MK3")]
        MK3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MK4")]
        MK4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MK5")]
        MK5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MK6")]
        MK6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MK7")]
        MK7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MK8")]
        MK8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MKL")]
        MKL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MKT")]
        MKT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ML3")]
        ML3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ML4")]
        ML4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ML5")]
        ML5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MLN")]
        MLN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MNA")]
        MNA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MNH")]
        MNH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MNR")]
        MNR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MOA")]
        MOA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MOC")]
        MOC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MOD")]
        MOD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MON")]
        MON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MOT")]
        MOT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MOY")]
        MOY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MPV")]
        MPV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MR2")]
        MR2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MRL")]
        MRL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MTA")]
        MTA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MTH")]
        MTH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MTN")]
        MTN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MTS")]
        MTS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MTX")]
        MTX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MTZ")]
        MTZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MUL")]
        MUL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MUR")]
        MUR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MUS")]
        MUS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MX3")]
        MX3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MX6")]
        MX6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MYS")]
        MYS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MZ3")]
        MZ3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MZ5")]
        MZ5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="MZ6")]
        MZ6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NAV")]
        NAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NBR")]
        NBR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NEO")]
        NEO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NEV")]
        NEV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NEW")]
        NEW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NIA")]
        NIA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NIT")]
        NIT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NIV")]
        NIV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NOV")]
        NOV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NSX")]
        NSX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NUB")]
        NUB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NX")]
        NX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="NY")]
        NY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OAS")]
        OAS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OCT")]
        OCT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ODY")]
        ODY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OLY")]
        OLY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OME")]
        OME,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OMI")]
        OMI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OPI")]
        OPI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OPT")]
        OPT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OUT")]
        OUT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="OXF")]
        OXF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PAC")]
        PAC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PAL")]
        PAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PAR")]
        PAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PAS")]
        PAS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PAT")]
        PAT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PCF")]
        PCF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PER")]
        PER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PHA")]
        PHA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PHO")]
        PHO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PHT")]
        PHT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PIN")]
        PIN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PIO")]
        PIO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PL4")]
        PL4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PL8")]
        PL8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PLA")]
        PLA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PLT")]
        PLT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PLU")]
        PLU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PNT")]
        PNT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="POL")]
        POL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PON")]
        PON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="POW")]
        POW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PRD")]
        PRD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PRE")]
        PRE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PRI")]
        PRI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PRK")]
        PRK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PRM")]
        PRM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PRO")]
        PRO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PRV")]
        PRV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PRW")]
        PRW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PTA")]
        PTA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PTH")]
        PTH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PUL")]
        PUL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PUN")]
        PUN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="PUR")]
        PUR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="Q45")]
        Q45,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="Q56")]
        Q56,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="QCK")]
        QCK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="QST")]
        QST,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="QTM")]
        QTM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="QTO")]
        QTO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="QUA")]
        QUA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="QX4")]
        QX4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R10")]
        R10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R12")]
        R12,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R15")]
        R15,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R16")]
        R16,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R17")]
        R17,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R25")]
        R25,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R32")]
        R32,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R33")]
        R33,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R35")]
        R35,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R4")]
        R4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R5")]
        R5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="R8")]
        R8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RA")]
        RA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAB")]
        RAB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAD")]
        RAD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAG")]
        RAG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAH")]
        RAH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAL")]
        RAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAM")]
        RAM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAN")]
        RAN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAP")]
        RAP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAV")]
        RAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RAW")]
        RAW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RC")]
        RC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RCH")]
        RCH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RDR")]
        RDR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RDV")]
        RDV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RDX")]
        RDX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="REA")]
        REA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="REB")]
        REB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="REG")]
        REG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="REK")]
        REK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="REL")]
        REL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="REP")]
        REP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="REQ")]
        REQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RGL")]
        RGL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RIC")]
        RIC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RID")]
        RID,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RIM")]
        RIM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RIO")]
        RIO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RIV")]
        RIV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RKY")]
        RKY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RL")]
        RL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RLY")]
        RLY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RNG")]
        RNG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RNO")]
        RNO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RNR")]
        RNR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ROA")]
        ROA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ROD")]
        ROD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ROY")]
        ROY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RR")]
        RR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RRU")]
        RRU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RRV")]
        RRV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RS4")]
        RS4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RS6")]
        RS6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RSX")]
        RSX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RX")]
        RX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RX2")]
        RX2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RX3")]
        RX3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RX4")]
        RX4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RX7")]
        RX7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="RX8")]
        RX8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S10")]
        S10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S20")]
        S20,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S22")]
        S22,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S30")]
        S30,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S33")]
        S33,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S40")]
        S40,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S43")]
        S43,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S55")]
        S55,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S60")]
        S60,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S65")]
        S65,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S70")]
        S70,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S80")]
        S80,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="S90")]
        S90,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAB")]
        SAB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAF")]
        SAF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAL")]
        SAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAM")]
        SAM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAP")]
        SAP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAR")]
        SAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAT")]
        SAT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAV")]
        SAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SAX")]
        SAX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SB")]
        SB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SC")]
        SC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SCA")]
        SCA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SCI")]
        SCI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SCO")]
        SCO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SCP")]
        SCP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SCT")]
        SCT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SDK")]
        SDK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SE")]
        SE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SEB")]
        SEB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SED")]
        SED,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SEN")]
        SEN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SEP")]
        SEP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SER")]
        SER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SEV")]
        SEV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SFE")]
        SFE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SFT")]
        SFT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SHA")]
        SHA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SHM")]
        SHM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SIC")]
        SIC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SID")]
        SID,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SIG")]
        SIG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SIL")]
        SIL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SIS")]
        SIS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SIW")]
        SIW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SKH")]
        SKH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SKT")]
        SKT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SKW")]
        SKW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SKY")]
        SKY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SL")]
        SL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SL2")]
        SL2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SL3")]
        SL3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SL5")]
        SL5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SL6")]
        SL6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SLH")]
        SLH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SLR")]
        SLR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SLS")]
        SLS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SLV")]
        SLV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SLX")]
        SLX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SM")]
        SM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SMT")]
        SMT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SNA")]
        SNA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SNF")]
        SNF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SNI")]
        SNI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SOL")]
        SOL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SOM")]
        SOM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SON")]
        SON,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SOR")]
        SOR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SOV")]
        SOV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SP6")]
        SP6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPC")]
        SPC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPE")]
        SPE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPI")]
        SPI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPN")]
        SPN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPO")]
        SPO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPR")]
        SPR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPS")]
        SPS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPT")]
        SPT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPW")]
        SPW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SPY")]
        SPY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SQA")]
        SQA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SQU")]
        SQU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SR5")]
        SR5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SRA")]
        SRA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SRB")]
        SRB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SRX")]
        SRX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SSE")]
        SSE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SSK")]
        SSK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SSP")]
        SSP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SSR")]
        SSR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="STA")]
        STA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="STD")]
        STD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="STE")]
        STE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="STM")]
        STM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="STO")]
        STO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="STR")]
        STR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="STS")]
        STS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="STY")]
        STY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SUB")]
        SUB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SUF")]
        SUF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SUM")]
        SUM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SUN")]
        SUN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SUP")]
        SUP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SUR")]
        SUR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SVX")]
        SVX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SW")]
        SW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SWI")]
        SWI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SX4")]
        SX4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="SYC")]
        SYC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="T10")]
        T10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="T15")]
        T15,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TAC")]
        TAC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TAH")]
        TAH,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TAL")]
        TAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TAU")]
        TAU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TBR")]
        TBR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TBZ")]
        TBZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TC")]
        TC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TCN")]
        TCN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TEM")]
        TEM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TER")]
        TER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TES")]
        TES,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TF")]
        TF,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TG0")]
        TG0,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TGA")]
        TGA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="THA")]
        THA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="THI")]
        THI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="THU")]
        THU,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TI")]
        TI,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TIB")]
        TIB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TIG")]
        TIG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TIP")]
        TIP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TK")]
        TK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TL")]
        TL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TNC")]
        TNC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TOP")]
        TOP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TOR")]
        TOR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TOW")]
        TOW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TOY")]
        TOY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TR3")]
        TR3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TR4")]
        TR4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TR6")]
        TR6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TR7")]
        TR7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TR8")]
        TR8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRA")]
        TRA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRB")]
        TRB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRE")]
        TRE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRG")]
        TRG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRK")]
        TRK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRL")]
        TRL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRN")]
        TRN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRO")]
        TRO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRP")]
        TRP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRS")]
        TRS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRV")]
        TRV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRW")]
        TRW,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRZ")]
        TRZ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TSP")]
        TSP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TSX")]
        TSX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TT")]
        TT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TTN")]
        TTN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TUN")]
        TUN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TUR")]
        TUR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TUS")]
        TUS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TVL")]
        TVL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="TYP")]
        TYP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="U10")]
        U10,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ULT")]
        ULT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ULY")]
        ULY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="UNO")]
        UNO,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="UPL")]
        UPL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V12")]
        V12,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V15")]
        V15,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V25")]
        V25,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V35")]
        V35,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V40")]
        V40,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V50")]
        V50,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V70")]
        V70,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V8")]
        V8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="V90")]
        V90,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VAL")]
        VAL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VAN")]
        VAN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VAR")]
        VAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VCS")]
        VCS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VEC")]
        VEC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VED")]
        VED,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VEG")]
        VEG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VEL")]
        VEL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VEM")]
        VEM,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VEN")]
        VEN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VER")]
        VER,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VGN")]
        VGN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VGR")]
        VGR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIB")]
        VIB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIC")]
        VIC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIG")]
        VIG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIL")]
        VIL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIP")]
        VIP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIR")]
        VIR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIS")]
        VIS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIT")]
        VIT,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIV")]
        VIV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VIX")]
        VIX,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VNQ")]
        VNQ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VOG")]
        VOG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VOL")]
        VOL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VOY")]
        VOY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VRN")]
        VRN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VRS")]
        VRS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="VUE")]
        VUE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WAG")]
        WAG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WAS")]
        WAS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WAV")]
        WAV,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WAY")]
        WAY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WES")]
        WES,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WHE")]
        WHE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WIL")]
        WIL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WIN")]
        WIN,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="WRG")]
        WRG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="X19")]
        X19,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="X3")]
        X3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="X5")]
        X5,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="X90")]
        X90,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XA")]
        XA,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XB")]
        XB,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XC7")]
        XC7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XC9")]
        XC9,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XE")]
        XE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XG")]
        XG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XJ")]
        XJ,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XJ4")]
        XJ4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XJ6")]
        XJ6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XJ8")]
        XJ8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XJC")]
        XJC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XJR")]
        XJR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XJS")]
        XJS,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XK")]
        XK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XK8")]
        XK8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XKE")]
        XKE,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XKR")]
        XKR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XL")]
        XL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XL7")]
        XL7,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XLR")]
        XLR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XPL")]
        XPL,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XR4")]
        XR4,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XST")]
        XST,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XT6")]
        XT6,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XTC")]
        XTC,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XTR")]
        XTR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="XTY")]
        XTY,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="YAR")]
        YAR,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="YUG")]
        YUG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="YUK")]
        YUK,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="Z3")]
        Z3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="Z8")]
        Z8,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ZAG")]
        ZAG,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ZEP")]
        ZEP,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ZOD")]
        ZOD,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(Name="ZX2")]
        ZX2,
    }
}
