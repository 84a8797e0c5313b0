namespace Niem.fbi.v20 {
    using System.Xml.Serialization;

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/fbi/2.0", TypeName="SMTCodeSimpleType")]
    [System.Xml.Serialization.XmlRootAttribute("SMTCodeSimpleType", Namespace="http://niem.gov/niem/fbi/2.0", IsNullable=false)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    public enum SMTCodeSimpleType {
        
        [System.Xml.Serialization.XmlEnumAttribute("ART ARM")]
        ARTARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART BRST")]
        ARTBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART BRSTS")]
        ARTBRSTS,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART EAR")]
        ARTEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART ELBOW")]
        ARTELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART EYE")]
        ARTEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART FOOT")]
        ARTFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART HAND")]
        ARTHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART HIP")]
        ARTHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART KNEE")]
        ARTKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L ARM")]
        ARTLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L BRST")]
        ARTLBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L EAR")]
        ARTLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L ELB")]
        ARTLELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L EYE")]
        ARTLEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L FT")]
        ARTLFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L HIP")]
        ARTLHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L HND")]
        ARTLHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L KNE")]
        ARTLKNE,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L LEG")]
        ARTLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART L SHLD")]
        ARTLSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART LARYNX")]
        ARTLARYNX,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART LEG")]
        ARTLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R ARM")]
        ARTRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R BRST")]
        ARTRBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R EAR")]
        ARTREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R ELB")]
        ARTRELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R EYE")]
        ARTREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R FT")]
        ARTRFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R HIP")]
        ARTRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R HND")]
        ARTRHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R KNE")]
        ARTRKNE,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R LEG")]
        ARTRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART R SHLD")]
        ARTRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("ART SHLD")]
        ARTSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="BALD")]
        BALD,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="BLIND")]
        BLIND,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLND EYE")]
        BLNDEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLND L EYE")]
        BLNDLEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("BLND R EYE")]
        BLNDREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRA LR ARM")]
        BRALRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRA LR LEG")]
        BRALRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRAC ARM")]
        BRACARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRAC L ARM")]
        BRACLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRAC L LEG")]
        BRACLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRAC LEG")]
        BRACLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRAC R ARM")]
        BRACRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRAC R LEG")]
        BRACRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRAC TEETH")]
        BRACTEETH,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRACE BACK")]
        BRACEBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("BRACE NECK")]
        BRACENECK,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="CANE")]
        CANE,
        
        [System.Xml.Serialization.XmlEnumAttribute("CARD PACEM")]
        CARDPACEM,
        
        [System.Xml.Serialization.XmlEnumAttribute("CATA L EYE")]
        CATALEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("CATA R EYE")]
        CATAREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="CATARACT")]
        CATARACT,
        
        [System.Xml.Serialization.XmlEnumAttribute("CAUL EAR")]
        CAULEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("CAUL L EAR")]
        CAULLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("CAUL R EAR")]
        CAULREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("CL LIP")]
        CLLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("CLEFT CHIN")]
        CLEFTCHIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("CLEFT PAL")]
        CLEFTPAL,
        
        [System.Xml.Serialization.XmlEnumAttribute("COLOST APP")]
        COLOSTAPP,
        
        [System.Xml.Serialization.XmlEnumAttribute("CON LENSES")]
        CONLENSES,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP ARM")]
        CRIPARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP FGR")]
        CRIPFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP FOOT")]
        CRIPFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP HAND")]
        CRIPHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP L ARM")]
        CRIPLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP L FGR")]
        CRIPLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP L FT")]
        CRIPLFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP L HND")]
        CRIPLHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP L LEG")]
        CRIPLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP L TOE")]
        CRIPLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP LEG")]
        CRIPLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP R ARM")]
        CRIPRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP R FGR")]
        CRIPRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP R FT")]
        CRIPRFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP R HND")]
        CRIPRHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP R LEG")]
        CRIPRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP R TOE")]
        CRIPRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("CRIP TOE")]
        CRIPTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="CROSSEYED")]
        CROSSEYED,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="CRUTCHES")]
        CRUTCHES,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA ALCOHOL")]
        DAALCOHOL,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA AMPHETA")]
        DAAMPHETA,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA BARBITU")]
        DABARBITU,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA COCAINE")]
        DACOCAINE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA GLUE")]
        DAGLUE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA HALLUCI")]
        DAHALLUCI,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA MARIJUA")]
        DAMARIJUA,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA NARCOTI")]
        DANARCOTI,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA OTHER")]
        DAOTHER,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA PAINT")]
        DAPAINT,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA RITALIN")]
        DARITALIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("DA ROHYPNL")]
        DAROHYPNL,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="DEAF")]
        DEAF,
        
        [System.Xml.Serialization.XmlEnumAttribute("DEAF EAR")]
        DEAFEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DEAF L EAR")]
        DEAFLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DEAF MUTE")]
        DEAFMUTE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DEAF R EAR")]
        DEAFREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DENT LOW")]
        DENTLOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("DENT UP")]
        DENTUP,
        
        [System.Xml.Serialization.XmlEnumAttribute("DENT UP LO")]
        DENTUPLO,
        
        [System.Xml.Serialization.XmlEnumAttribute("DEV SEPTUM")]
        DEVSEPTUM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DIMP CHEEK")]
        DIMPCHEEK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DIMP CHIN")]
        DIMPCHIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("DIMP FACE")]
        DIMPFACE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DIMP L CHK")]
        DIMPLCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DIMP R CHK")]
        DIMPRCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC ABDOM")]
        DISCABDOM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC ANKL")]
        DISCANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC ARM")]
        DISCARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC BACK")]
        DISCBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC BRST")]
        DISCBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC BUTTK")]
        DISCBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC CALF")]
        DISCCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC CHEEK")]
        DISCCHEEK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC CHEST")]
        DISCCHEST,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC CHIN")]
        DISCCHIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC EAR")]
        DISCEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC ELBOW")]
        DISCELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC EYE")]
        DISCEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC F ARM")]
        DISCFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC FACE")]
        DISCFACE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC FGR")]
        DISCFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC FHD")]
        DISCFHD,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC FOOT")]
        DISCFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC GROIN")]
        DISCGROIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC HAND")]
        DISCHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC HEAD")]
        DISCHEAD,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC HIP")]
        DISCHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC KNEE")]
        DISCKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L ANK")]
        DISCLANK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L ARM")]
        DISCLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L BRS")]
        DISCLBRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L BUT")]
        DISCLBUT,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L CALF")]
        DISCLCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L CHK")]
        DISCLCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L EAR")]
        DISCLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L ELB")]
        DISCLELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L EYE")]
        DISCLEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L FGR")]
        DISCLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L FT")]
        DISCLFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L HIP")]
        DISCLHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L HND")]
        DISCLHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L LEG")]
        DISCLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L LIP")]
        DISCLLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L TOE")]
        DISCLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC L WRS")]
        DISCLWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC LEG")]
        DISCLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC LF ARM")]
        DISCLFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC LIP")]
        DISCLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC LKNEE")]
        DISCLKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC LSHLD")]
        DISCLSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC LTHGH")]
        DISCLTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC NECK")]
        DISCNECK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC NOSE")]
        DISCNOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC PENIS")]
        DISCPENIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R ANK")]
        DISCRANK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R ARM")]
        DISCRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R BRS")]
        DISCRBRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R BUT")]
        DISCRBUT,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R CALF")]
        DISCRCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R CHK")]
        DISCRCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R EAR")]
        DISCREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R ELB")]
        DISCRELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R EYE")]
        DISCREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R FGR")]
        DISCRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R FT")]
        DISCRFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R HIP")]
        DISCRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R HND")]
        DISCRHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R LEG")]
        DISCRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R TOE")]
        DISCRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC R WRS")]
        DISCRWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC RF ARM")]
        DISCRFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC RKNEE")]
        DISCRKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC RSHLD")]
        DISCRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC RTHGH")]
        DISCRTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC SHLD")]
        DISCSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC THGH")]
        DISCTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC TOE")]
        DISCTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC U LIP")]
        DISCULIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC UL ARM")]
        DISCULARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC UR ARM")]
        DISCURARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("DISC WRIST")]
        DISCWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute("EAR TUBES")]
        EARTUBES,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR BRST")]
        EXTRBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR C NIP")]
        EXTRCNIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR C VRT")]
        EXTRCVRT,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR CBRST")]
        EXTRCBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR FGR")]
        EXTRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR L FGR")]
        EXTRLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR L NIP")]
        EXTRLNIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR L TOE")]
        EXTRLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR L TTH")]
        EXTRLTTH,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR L VRT")]
        EXTRLVRT,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR LBRST")]
        EXTRLBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR NIP")]
        EXTRNIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR R FGR")]
        EXTRRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR R NIP")]
        EXTRRNIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR R TOE")]
        EXTRRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR RBRST")]
        EXTRRBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR TOE")]
        EXTRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR TTH")]
        EXTRTTH,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR U TTH")]
        EXTRUTTH,
        
        [System.Xml.Serialization.XmlEnumAttribute("EXTR VRT")]
        EXTRVRT,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC ANKL")]
        FRCANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC ARM")]
        FRCARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC BACK")]
        FRCBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC CLAVIC")]
        FRCCLAVIC,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC ELBOW")]
        FRCELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC FGR")]
        FRCFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC FOOT")]
        FRCFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC HAND")]
        FRCHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC HIP")]
        FRCHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC JAW")]
        FRCJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC KNEE")]
        FRCKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L ANKL")]
        FRCLANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L ARM")]
        FRCLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L ELB")]
        FRCLELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L FGR")]
        FRCLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L FOOT")]
        FRCLFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L HAND")]
        FRCLHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L HIP")]
        FRCLHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L KNEE")]
        FRCLKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L LEG")]
        FRCLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L RIB")]
        FRCLRIB,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L SHLD")]
        FRCLSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L TOE")]
        FRCLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC L WRST")]
        FRCLWRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LCLAVI")]
        FRCLCLAVI,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LEG")]
        FRCLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LL ARM")]
        FRCLLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LL JAW")]
        FRCLLJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LL LEG")]
        FRCLLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LPELVI")]
        FRCLPELVI,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LR ARM")]
        FRCLRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LR JAW")]
        FRCLRJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC LR LEG")]
        FRCLRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC NECK")]
        FRCNECK,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC NOSE")]
        FRCNOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC PELVIS")]
        FRCPELVIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R ANKL")]
        FRCRANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R ARM")]
        FRCRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R ELB")]
        FRCRELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R FGR")]
        FRCRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R FOOT")]
        FRCRFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R HAND")]
        FRCRHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R HIP")]
        FRCRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R KNEE")]
        FRCRKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R LEG")]
        FRCRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R RIB")]
        FRCRRIB,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R SHLD")]
        FRCRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R TOE")]
        FRCRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC R WRST")]
        FRCRWRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC RCLAVI")]
        FRCRCLAVI,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC RIBS")]
        FRCRIBS,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC RPELVI")]
        FRCRPELVI,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC SHLD")]
        FRCSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC SKULL")]
        FRCSKULL,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC SPINE")]
        FRCSPINE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC STERN")]
        FRCSTERN,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC TOE")]
        FRCTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC UL ARM")]
        FRCULARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC UL JAW")]
        FRCULJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC UL LEG")]
        FRCULLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC UR ARM")]
        FRCURARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC UR JAW")]
        FRCURJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC UR LEG")]
        FRCURLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("FRC WRIST")]
        FRCWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="FRECKLES")]
        FRECKLES,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLASSES")]
        GLASSES,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="GLAUCOMA")]
        GLAUCOMA,
        
        [System.Xml.Serialization.XmlEnumAttribute("GOLD TOOTH")]
        GOLDTOOTH,
        
        [System.Xml.Serialization.XmlEnumAttribute("HAIR IMPL")]
        HAIRIMPL,
        
        [System.Xml.Serialization.XmlEnumAttribute("HEAR AID")]
        HEARAID,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR ANKL")]
        HFRANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR ARM")]
        HFRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR BACK")]
        HFRBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR CLAVIC")]
        HFRCLAVIC,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR ELBOW")]
        HFRELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR FGR")]
        HFRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR FOOT")]
        HFRFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR HAND")]
        HFRHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR HIP")]
        HFRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR JAW")]
        HFRJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR KNEE")]
        HFRKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L ANKL")]
        HFRLANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L ARM")]
        HFRLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L ELB")]
        HFRLELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L FGR")]
        HFRLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L FOOT")]
        HFRLFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L HAND")]
        HFRLHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L HIP")]
        HFRLHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L KNEE")]
        HFRLKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L LEG")]
        HFRLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L RIB")]
        HFRLRIB,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L SHLD")]
        HFRLSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L TOE")]
        HFRLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR L WRST")]
        HFRLWRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LCLAVI")]
        HFRLCLAVI,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LEG")]
        HFRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LL ARM")]
        HFRLLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LL JAW")]
        HFRLLJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LL LEG")]
        HFRLLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LPELVI")]
        HFRLPELVI,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LR ARM")]
        HFRLRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LR JAW")]
        HFRLRJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR LR LEG")]
        HFRLRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR NECK")]
        HFRNECK,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR NOSE")]
        HFRNOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR PELVIS")]
        HFRPELVIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R ANKL")]
        HFRRANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R ARM")]
        HFRRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R ELB")]
        HFRRELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R FGR")]
        HFRRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R FOOT")]
        HFRRFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R HAND")]
        HFRRHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R HIP")]
        HFRRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R KNEE")]
        HFRRKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R LEG")]
        HFRRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R RIB")]
        HFRRRIB,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R SHLD")]
        HFRRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R TOE")]
        HFRRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR R WRST")]
        HFRRWRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR RCLAVI")]
        HFRRCLAVI,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR RIBS")]
        HFRRIBS,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR RPELVI")]
        HFRRPELVI,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR SHLD")]
        HFRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR SKULL")]
        HFRSKULL,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR SPINE")]
        HFRSPINE,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR STERN")]
        HFRSTERN,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR TOE")]
        HFRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR UL ARM")]
        HFRULARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR UL JAW")]
        HFRULJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR UL LEG")]
        HFRULLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR UR ARM")]
        HFRURARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR UR JAW")]
        HFRURJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR UR LEG")]
        HFRURLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("HFR WRIST")]
        HFRWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="HUMPBACKED")]
        HUMPBACKED,
        
        [System.Xml.Serialization.XmlEnumAttribute("IMPL PENIS")]
        IMPLPENIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("INTRA ROD")]
        INTRAROD,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="IUD")]
        IUD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC ACNE")]
        MCACNE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC ADD")]
        MCADD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC ALCOHOL")]
        MCALCOHOL,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC ALLERGY")]
        MCALLERGY,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC ALZHMRS")]
        MCALZHMRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC ARTHRTS")]
        MCARTHRTS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC BEHAVIO")]
        MCBEHAVIO,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC BLOOD")]
        MCBLOOD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC CANCER")]
        MCCANCER,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC DIABTIC")]
        MCDIABTIC,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC DOWNSYN")]
        MCDOWNSYN,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC DRUGAB")]
        MCDRUGAB,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC EATDIS")]
        MCEATDIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC HEART")]
        MCHEART,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC KIDNEY")]
        MCKIDNEY,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC LIVER")]
        MCLIVER,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC NERVOUS")]
        MCNERVOUS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC NRLGCAL")]
        MCNRLGCAL,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC OTHER")]
        MCOTHER,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC PARPLGC")]
        MCPARPLGC,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC PASTPRE")]
        MCPASTPRE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC PLMNARY")]
        MCPLMNARY,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC PREGNAN")]
        MCPREGNAN,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC QUADPLG")]
        MCQUADPLG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC SKIN")]
        MCSKIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC TB")]
        MCTB,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC THYROID")]
        MCTHYROID,
        
        [System.Xml.Serialization.XmlEnumAttribute("MC TOURETE")]
        MCTOURETE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS ADND")]
        MISSADND,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS APPNX")]
        MISSAPPNX,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS ARM")]
        MISSARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS BRST")]
        MISSBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS BRSTS")]
        MISSBRSTS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS C VRT")]
        MISSCVRT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS EAR")]
        MISSEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS EYE")]
        MISSEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS FGR")]
        MISSFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS FJT")]
        MISSFJT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS FOOT")]
        MISSFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS GALL")]
        MISSGALL,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS HAND")]
        MISSHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS INTES")]
        MISSINTES,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS KID")]
        MISSKID,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L ARM")]
        MISSLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L EAR")]
        MISSLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L EYE")]
        MISSLEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L FGR")]
        MISSLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L FJT")]
        MISSLFJT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L FT")]
        MISSLFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L HND")]
        MISSLHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L KID")]
        MISSLKID,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L LEG")]
        MISSLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L TES")]
        MISSLTES,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L TOE")]
        MISSLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS L VRT")]
        MISSLVRT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LBRST")]
        MISSLBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LEG")]
        MISSLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LLARM")]
        MISSLLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LLLEG")]
        MISSLLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LLUNG")]
        MISSLLUNG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LOVAR")]
        MISSLOVAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LRARM")]
        MISSLRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LRLEG")]
        MISSLRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LRYNX")]
        MISSLRYNX,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS LUNG")]
        MISSLUNG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS NOSE")]
        MISSNOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS OVARS")]
        MISSOVARS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS OVARY")]
        MISSOVARY,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS PANCR")]
        MISSPANCR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS PENIS")]
        MISSPENIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS PROST")]
        MISSPROST,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R ARM")]
        MISSRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R EAR")]
        MISSREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R EYE")]
        MISSREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R FGR")]
        MISSRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R FJT")]
        MISSRFJT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R FT")]
        MISSRFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R HND")]
        MISSRHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R KID")]
        MISSRKID,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R LEG")]
        MISSRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R TES")]
        MISSRTES,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS R TOE")]
        MISSRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS RBRST")]
        MISSRBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS RLUNG")]
        MISSRLUNG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS ROVAR")]
        MISSROVAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS SPLEN")]
        MISSSPLEN,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS STOMA")]
        MISSSTOMA,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS TES")]
        MISSTES,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS THYRD")]
        MISSTHYRD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS TOE")]
        MISSTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS TONG")]
        MISSTONG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS TONSL")]
        MISSTONSL,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS UTRUS")]
        MISSUTRUS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MISS VRT")]
        MISSVRT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE ABDOM")]
        MOLEABDOM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE ANKL")]
        MOLEANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE ARM")]
        MOLEARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE BACK")]
        MOLEBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE BRST")]
        MOLEBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE BUTTK")]
        MOLEBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE CALF")]
        MOLECALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE CHEST")]
        MOLECHEST,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE CHIN")]
        MOLECHIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE CHK")]
        MOLECHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE EAR")]
        MOLEEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE ELBOW")]
        MOLEELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE EYE")]
        MOLEEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE F ARM")]
        MOLEFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE FACE")]
        MOLEFACE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE FGR")]
        MOLEFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE FHD")]
        MOLEFHD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE FOOT")]
        MOLEFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE GROIN")]
        MOLEGROIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE HAND")]
        MOLEHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE HEAD")]
        MOLEHEAD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE HIP")]
        MOLEHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE KNEE")]
        MOLEKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L ANK")]
        MOLELANK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L ARM")]
        MOLELARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L BUT")]
        MOLELBUT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L CALF")]
        MOLELCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L CHK")]
        MOLELCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L EAR")]
        MOLELEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L ELB")]
        MOLELELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L EYE")]
        MOLELEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L FGR")]
        MOLELFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L FT")]
        MOLELFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L HIP")]
        MOLELHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L HND")]
        MOLELHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L KNE")]
        MOLELKNE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L LEG")]
        MOLELLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L LIP")]
        MOLELLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L SHD")]
        MOLELSHD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L THG")]
        MOLELTHG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L TOE")]
        MOLELTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE L WRS")]
        MOLELWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE LBRST")]
        MOLELBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE LEG")]
        MOLELEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE LF ARM")]
        MOLELFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE LIP")]
        MOLELIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE NECK")]
        MOLENECK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE NOSE")]
        MOLENOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE PENIS")]
        MOLEPENIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R ANK")]
        MOLERANK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R ARM")]
        MOLERARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R BUT")]
        MOLERBUT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R CALF")]
        MOLERCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R CHK")]
        MOLERCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R EAR")]
        MOLEREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R ELB")]
        MOLERELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R EYE")]
        MOLEREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R FGR")]
        MOLERFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R FT")]
        MOLERFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R HIP")]
        MOLERHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R HND")]
        MOLERHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R KNE")]
        MOLERKNE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R LEG")]
        MOLERLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R SHD")]
        MOLERSHD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R THG")]
        MOLERTHG,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R TOE")]
        MOLERTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE R WRS")]
        MOLERWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE RBRST")]
        MOLERBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE RF ARM")]
        MOLERFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE SHLD")]
        MOLESHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE THGH")]
        MOLETHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE TOE")]
        MOLETOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE U LIP")]
        MOLEULIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE UL ARM")]
        MOLEULARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE UR ARM")]
        MOLEURARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("MOLE WRS")]
        MOLEWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="MUTE")]
        MUTE,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM ANKL")]
        NMANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM ARM")]
        NMARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM BUTTK")]
        NMBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM CALF")]
        NMCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM ELBOW")]
        NMELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM FGR")]
        NMFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM FOOT")]
        NMFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM GROIN")]
        NMGROIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM HAND")]
        NMHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM HIP")]
        NMHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM KNEE")]
        NMKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L ANKL")]
        NMLANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L ARM")]
        NMLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L BUTTK")]
        NMLBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L CALF")]
        NMLCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L ELB")]
        NMLELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L FGR")]
        NMLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L FOOT")]
        NMLFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L HIP")]
        NMLHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L HND")]
        NMLHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L KNE")]
        NMLKNE,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L LEG")]
        NMLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L SHLD")]
        NMLSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L THIGH")]
        NMLTHIGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L TOE")]
        NMLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM L WRIST")]
        NMLWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM LEG")]
        NMLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM LL ARM")]
        NMLLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM LR ARM")]
        NMLRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM PENIS")]
        NMPENIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R ANKL")]
        NMRANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R ARM")]
        NMRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R BUTTK")]
        NMRBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R CALF")]
        NMRCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R ELB")]
        NMRELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R FGR")]
        NMRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R FOOT")]
        NMRFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R HIP")]
        NMRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R HND")]
        NMRHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R KNE")]
        NMRKNE,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R LEG")]
        NMRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R SHLD")]
        NMRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R THIGH")]
        NMRTHIGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R TOE")]
        NMRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM R WRIST")]
        NMRWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM SHLD")]
        NMSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM THIGH")]
        NMTHIGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM TOE")]
        NMTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM UL ARM")]
        NMULARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM UR ARM")]
        NMURARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("NM WRIST")]
        NMWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute("ORTH NAIL")]
        ORTHNAIL,
        
        [System.Xml.Serialization.XmlEnumAttribute("ORTH PLATE")]
        ORTHPLATE,
        
        [System.Xml.Serialization.XmlEnumAttribute("ORTH SCREW")]
        ORTHSCREW,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="POCKMARKS")]
        POCKMARKS,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD ABDMN")]
        PRCDABDMN,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD BACK")]
        PRCDBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD EAR")]
        PRCDEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD EARS")]
        PRCDEARS,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD EYE")]
        PRCDEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD GNTLS")]
        PRCDGNTLS,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD L EAR")]
        PRCDLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD L EYE")]
        PRCDLEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD L NIP")]
        PRCDLNIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD LIP")]
        PRCDLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD LLIP")]
        PRCDLLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD NIPPL")]
        PRCDNIPPL,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD NOSE")]
        PRCDNOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD R EAR")]
        PRCDREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD R EYE")]
        PRCDREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD R NIP")]
        PRCDRNIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD TONGU")]
        PRCDTONGU,
        
        [System.Xml.Serialization.XmlEnumAttribute("PRCD ULIP")]
        PRCDULIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("PROT JAW")]
        PROTJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("PROT L JAW")]
        PROTLJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("PROT U JAW")]
        PROTUJAW,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT ABDM")]
        RTATABDM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT ANKL")]
        RTATANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT ARM")]
        RTATARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT BACK")]
        RTATBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT BRST")]
        RTATBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT BUTTK")]
        RTATBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT CALF")]
        RTATCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT CHEEK")]
        RTATCHEEK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT CHEST")]
        RTATCHEST,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT CHIN")]
        RTATCHIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT EAR")]
        RTATEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT ELBOW")]
        RTATELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT EYE")]
        RTATEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT FACE")]
        RTATFACE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT FARM")]
        RTATFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT FHD")]
        RTATFHD,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT FLBOD")]
        RTATFLBOD,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT FNGR")]
        RTATFNGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT FOOT")]
        RTATFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT GROIN")]
        RTATGROIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT HAND")]
        RTATHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT HEAD")]
        RTATHEAD,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT HIP")]
        RTATHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT KNEE")]
        RTATKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L ARM")]
        RTATLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L CHK")]
        RTATLCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L EAR")]
        RTATLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L ELB")]
        RTATLELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L EYE")]
        RTATLEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L FGR")]
        RTATLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L HIP")]
        RTATLHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L HND")]
        RTATLHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L LEG")]
        RTATLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT L TOE")]
        RTATLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LANKL")]
        RTATLANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LBRST")]
        RTATLBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LBUTK")]
        RTATLBUTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LCALF")]
        RTATLCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LEG")]
        RTATLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LFARM")]
        RTATLFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LFOOT")]
        RTATLFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LIP")]
        RTATLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LKNEE")]
        RTATLKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LSHLD")]
        RTATLSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LTHGH")]
        RTATLTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LWLIP")]
        RTATLWLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT LWRS")]
        RTATLWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT NECK")]
        RTATNECK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT NOSE")]
        RTATNOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT PENIS")]
        RTATPENIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R ARM")]
        RTATRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R CHK")]
        RTATRCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R EAR")]
        RTATREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R ELB")]
        RTATRELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R EYE")]
        RTATREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R FGR")]
        RTATRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R HIP")]
        RTATRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R HND")]
        RTATRHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R LEG")]
        RTATRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT R TOE")]
        RTATRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RANKL")]
        RTATRANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RBRST")]
        RTATRBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RBUTK")]
        RTATRBUTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RCALF")]
        RTATRCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RFARM")]
        RTATRFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RFOOT")]
        RTATRFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RKNEE")]
        RTATRKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RSHLD")]
        RTATRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RTHGH")]
        RTATRTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT RWRS")]
        RTATRWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT SHLD")]
        RTATSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT THGH")]
        RTATTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT TOE")]
        RTATTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT ULARM")]
        RTATULARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT UPLIP")]
        RTATUPLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT URARM")]
        RTATURARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("RTAT WRS")]
        RTATWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC ABDOM")]
        SCABDOM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC ANKL")]
        SCANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC ARM")]
        SCARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC BACK")]
        SCBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC BREAST")]
        SCBREAST,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC BUTTK")]
        SCBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC CALF")]
        SCCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC CHEST")]
        SCCHEST,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC CHIN")]
        SCCHIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC CHK")]
        SCCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC EAR")]
        SCEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC ELBOW")]
        SCELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC EYE")]
        SCEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC F ARM")]
        SCFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC FACE")]
        SCFACE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC FGR")]
        SCFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC FHD")]
        SCFHD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC FOOT")]
        SCFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC GROIN")]
        SCGROIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC HAND")]
        SCHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC HEAD")]
        SCHEAD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC HIP")]
        SCHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC KNEE")]
        SCKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L ANKL")]
        SCLANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L ARM")]
        SCLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L BRST")]
        SCLBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L BUTTK")]
        SCLBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L CALF")]
        SCLCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L CHK")]
        SCLCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L EAR")]
        SCLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L ELB")]
        SCLELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L EYE")]
        SCLEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L FGR")]
        SCLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L FT")]
        SCLFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L HIP")]
        SCLHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L HND")]
        SCLHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L KNEE")]
        SCLKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L LEG")]
        SCLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L SHLD")]
        SCLSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L THGH")]
        SCLTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L TOE")]
        SCLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC L WRIST")]
        SCLWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC LEG")]
        SCLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC LF ARM")]
        SCLFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC LIP")]
        SCLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC LOW LIP")]
        SCLOWLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC NECK")]
        SCNECK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC NOSE")]
        SCNOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC PENIS")]
        SCPENIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R ANKL")]
        SCRANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R ARM")]
        SCRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R BRST")]
        SCRBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R BUTTK")]
        SCRBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R CALF")]
        SCRCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R CHK")]
        SCRCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R EAR")]
        SCREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R ELB")]
        SCRELB,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R EYE")]
        SCREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R FGR")]
        SCRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R FT")]
        SCRFT,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R HIP")]
        SCRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R HND")]
        SCRHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R KNEE")]
        SCRKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R LEG")]
        SCRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R SHLD")]
        SCRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R THGH")]
        SCRTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R TOE")]
        SCRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC R WRIST")]
        SCRWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC RF ARM")]
        SCRFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC SHLD")]
        SCSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC THGH")]
        SCTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC TOE")]
        SCTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC UL ARM")]
        SCULARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC UP LIP")]
        SCUPLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC UR ARM")]
        SCURARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("SC WRIST")]
        SCWRIST,
        
        [System.Xml.Serialization.XmlEnumAttribute("SHRT L LEG")]
        SHRTLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("SHRT LEG")]
        SHRTLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("SHRT R LEG")]
        SHRTRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("SHUNT ART")]
        SHUNTART,
        
        [System.Xml.Serialization.XmlEnumAttribute("SHUNT CERB")]
        SHUNTCERB,
        
        [System.Xml.Serialization.XmlEnumAttribute("SKL PLATE")]
        SKLPLATE,
        
        [System.Xml.Serialization.XmlEnumAttribute("SLVR TOOTH")]
        SLVRTOOTH,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="STAPLES")]
        STAPLES,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="STUTTERS")]
        STUTTERS,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT ABDOM")]
        TATABDOM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT ANKL")]
        TATANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT ARM")]
        TATARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT BACK")]
        TATBACK,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT BREAST")]
        TATBREAST,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT BUTTK")]
        TATBUTTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT CALF")]
        TATCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT CHEEK")]
        TATCHEEK,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT CHEST")]
        TATCHEST,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT CHIN")]
        TATCHIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT EAR")]
        TATEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT ELBOW")]
        TATELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT EYE")]
        TATEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT FACE")]
        TATFACE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT FARM")]
        TATFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT FHD")]
        TATFHD,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT FLBODY")]
        TATFLBODY,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT FNGR")]
        TATFNGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT FOOT")]
        TATFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT GROIN")]
        TATGROIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT HAND")]
        TATHAND,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT HEAD")]
        TATHEAD,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT HIP")]
        TATHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT KNEE")]
        TATKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L ANKL")]
        TATLANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L ARM")]
        TATLARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L BRST")]
        TATLBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L BUTK")]
        TATLBUTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L CALF")]
        TATLCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L CHK")]
        TATLCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L EAR")]
        TATLEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L EYE")]
        TATLEYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L FGR")]
        TATLFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L FOOT")]
        TATLFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L HIP")]
        TATLHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L HND")]
        TATLHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L KNEE")]
        TATLKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L LEG")]
        TATLLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L SHLD")]
        TATLSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L THGH")]
        TATLTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L TOE")]
        TATLTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT L WRS")]
        TATLWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT LEG")]
        TATLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT LELBOW")]
        TATLELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT LF ARM")]
        TATLFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT LIP")]
        TATLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT LW LIP")]
        TATLWLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT NECK")]
        TATNECK,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT NOSE")]
        TATNOSE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT PENIS")]
        TATPENIS,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R ANKL")]
        TATRANKL,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R ARM")]
        TATRARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R BRST")]
        TATRBRST,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R BUTK")]
        TATRBUTK,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R CALF")]
        TATRCALF,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R CHK")]
        TATRCHK,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R EAR")]
        TATREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R EYE")]
        TATREYE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R FGR")]
        TATRFGR,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R FOOT")]
        TATRFOOT,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R HIP")]
        TATRHIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R HND")]
        TATRHND,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R KNEE")]
        TATRKNEE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R LEG")]
        TATRLEG,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R SHLD")]
        TATRSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R THGH")]
        TATRTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R TOE")]
        TATRTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT R WRS")]
        TATRWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT RELBOW")]
        TATRELBOW,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT RF ARM")]
        TATRFARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT SHLD")]
        TATSHLD,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT THGH")]
        TATTHGH,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT TOE")]
        TATTOE,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT UL ARM")]
        TATULARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT UP LIP")]
        TATUPLIP,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT UR ARM")]
        TATURARM,
        
        [System.Xml.Serialization.XmlEnumAttribute("TAT WRS")]
        TATWRS,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD ACONVUL")]
        TDACONVUL,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD ADEPRES")]
        TDADEPRES,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD ANALGES")]
        TDANALGES,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD ANTBTCS")]
        TDANTBTCS,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD ANTINFL")]
        TDANTINFL,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD BRNCHDL")]
        TDBRNCHDL,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD CARDIAC")]
        TDCARDIAC,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD HYPNOTI")]
        TDHYPNOTI,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD INSULIN")]
        TDINSULIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD OTHER")]
        TDOTHER,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD RITALIN")]
        TDRITALIN,
        
        [System.Xml.Serialization.XmlEnumAttribute("TD TRANQUI")]
        TDTRANQUI,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRANSSXL")]
        TRANSSXL,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="TRANSVST")]
        TRANSVST,
        
        [System.Xml.Serialization.XmlEnumAttribute("TUBE L EAR")]
        TUBELEAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("TUBE R EAR")]
        TUBEREAR,
        
        [System.Xml.Serialization.XmlEnumAttribute("VASC PROTH")]
        VASCPROTH,
        
        [System.Xml.Serialization.XmlEnumAttribute(Name="WHEELCHAIR")]
        WHEELCHAIR,
        
        [System.Xml.Serialization.XmlEnumAttribute("WIRE SUTUR")]
        WIRESUTUR,
    }
}
