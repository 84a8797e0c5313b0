using System;
using System.Xml;
using System.Xml.Serialization;
using System.ComponentModel;

namespace RenreTia.Core
{
    /// <summary>
    /// Each collection overrides AddItem so generic code can create an element of the right
    /// concrete type; the new item is appended before it is returned, so the caller fills it in
    /// place.
    /// </summary>
    public class AuctionCases : BaseItemCollection
    {
        /// <summary>
        /// Adds a new BaseItem to the collection.
        /// </summary>
        /// <returns>BaseItem</returns>
        public override BaseItem AddItem()
        {
            // The concrete AuctionCase is created here because BaseItemCollection holds only
            // BaseItem references.
            AuctionCase tmp = new AuctionCase();
            this.Add(tmp);
            return tmp;
        }
    }

    /// <summary>
    /// AuctionWorks equivalent of the CASE_INFO tag.
    /// </summary>
    [XmlRootAttribute(ElementName = "CASE_INFO")]
    public class AuctionCase : BaseItem
    {
        /// <summary>
        /// All child collections start out empty rather than null, so serialization writes empty
        /// arrays and callers can call Add without a null check.
        /// </summary>
        private AuctionParties _parties = new AuctionParties();
        private AuctionDispositions _dispositions = new AuctionDispositions();
        private AuctionCaseFinancials _financials = new AuctionCaseFinancials();
        private AuctionCaseDockets _dockets = new AuctionCaseDockets();
        private AuctionCaseDetails _additionalInfo = new AuctionCaseDetails();
        /// <summary>
        /// CaseType neither reads nor keeps this field; the getter always returns the literal.
        /// </summary>
        private string _caseType = "FORCLOSURE";

        //ADDED 05132011 FOR THE FILENAME
        [XmlIgnore]
        public int RenreTiaID { get; set; }

        /// <summary>
        /// FileName is never serialized and its setter discards the value; it exists only to build
        /// the output file name from other properties.
        /// </summary>
        [XmlIgnore]
        public string FileName
        {
            get
            {
                // PropertyID is left-padded with zeros to ten characters, so RenreTiaID 7,
                // CaseNumber "2011CA1", PropertyID "4321" and EventStatus "C" give
                // "7_2011CA1_0000004321_C.xml". A null PropertyID throws here, while a null
                // CaseNumber or EventStatus leaves that segment empty.
                return string.Format("{0}_{1}_{2}_{3}.xml", RenreTiaID.ToString(), CaseNumber, PropertyID.ToString().PadLeft(10, Convert.ToChar("0")),EventStatus);
                
            }
            // The empty setter keeps the property writable for code that copies properties by
            // reflection; any value assigned is lost.
            set
            { }
        }

        #region CASE_INFO

        /// <summary>
        /// Final judgment instrument number
        /// </summary>
        [XmlAttribute(AttributeName = "_FJudInstrumentNumber")]
        [DefaultValue("")]
        public string InstrumentNumber { get; set; }

        /// <summary>
        /// AuctionWorks Case Number
        /// </summary>
        [XmlAttribute(AttributeName = "_CaseNum")]
        [DefaultValue("")]
        public string CaseNumber { get; set; }

        /// <summary>
        /// PropertyID
        /// </summary>
        [XmlAttribute(AttributeName = "_CaseID")]
        [DefaultValue("")]
        public string PropertyID { get; set; }

        /// <summary>
        /// ParcelID
        /// </summary>
        [XmlAttribute(AttributeName = "_ParcelID")]
        public string ParcelID { get; set; }

        /// <summary>
        /// ParcelName
        /// </summary>
        [XmlAttribute(AttributeName = "_ParcelName")]
        [DefaultValue("")]
        public string ParcelName
        {
            // This always writes an empty _ParcelName; it matches the DefaultValue of "", so
            // XmlSerializer leaves the attribute out of the output.
            get
            {
                return "";
            }
            set
            { }
        }

        /// <summary>
        /// This value is not used and will always be FORCLOSURE
        /// </summary>
        [XmlAttribute(AttributeName = "_CaseType")]
        [DefaultValue("")]
        public string CaseType
        {
            get
            {

                // Whatever arrives in the XML or is set in code, this always reports "FORCLOSURE",
                // and that spelling is what gets written.
                return "FORCLOSURE";
                
            }
            set
            {
                //This is not used and always needs to be FORCLOSURE
                _caseType = "FORCLOSURE";
            }

        }

        /// <summary>
        /// EventStatus is not written as its own attribute; it is only seen through CaseStatus and
        /// FileName.
        /// </summary>
        [XmlIgnore]
        [DefaultValue("")]
        public string EventStatus { get; set; }

        /// <summary>
        /// This value determines the status of the current sales event.
        /// </summary>
        [XmlAttribute(AttributeName = "_CaseStatus")]
        [DefaultValue("")]
        public string CaseStatus
        {
            // CaseStatus is derived from the one-letter EventStatus code. Null, an empty string or
            // any unknown code falls back to ACTIVE, so an unmapped status is still sent as
            // active.
            get
            {
                string _caseStatus = "ACTIVE";
                switch (EventStatus)
                {
                    case "C":
                        _caseStatus = "CANCEL";
                        break;
                    case "A":
                        _caseStatus = "ACTIVE";
                        break;
                    case "R":
                        _caseStatus = "RESCHEDULE";
                        break;
                    case "U":
                        _caseStatus = "UPDATE";
                        break;
                    default:
                        _caseStatus = "ACTIVE";
                        break;

                }
                return _caseStatus;

            }
            // Values read in from XML are discarded, so on a round trip CaseStatus is rebuilt from
            // EventStatus instead of the value in the file.
            set
            {
            }

        }

        [XmlAttribute(AttributeName = "_ScheduledSalesDate")]
        [DefaultValue("")]
        public string EventDate { get; set; }

        /// <summary>
        /// A collection of all party information related to this AW case.
        /// </summary>
        [XmlArray(ElementName = "PARTY_INFO")]
        [XmlArrayItem(ElementName = "PartyDetails")]
        public AuctionParties Parties
        {
            get { return _parties; }
            set { _parties = value; }
        }

        /// <summary>
        /// A collection of disposition/status information that has happened on this case.
        /// The last disp date in the collection is assumed to be the "current disp state" of the case.
        /// </summary>
        [XmlArray(ElementName = "DISPOSITION_INFO")]
        [XmlArrayItem(ElementName = "DispDetails")]
        public AuctionDispositions Dispositions
        {
            get { return _dispositions; }
            set { _dispositions = value; }
        }

        /// <summary>
        /// This item doesn't appear to be used in the AW file API
        /// </summary>
        [XmlElement(ElementName = "CASE_CALENDAR")]
        public string[] CaseCalendar
        {
            // This always serializes as no CASE_CALENDAR elements, and incoming values are
            // dropped.
            get
            {
                return new string[0];
            }
            set
            {
            }
        }

        /// <summary>
        /// A collection of fees related to this case.
        /// </summary>
        [XmlArray(ElementName = "CASE_FINANCIALS")]
        [XmlArrayItem(ElementName = "FinancialDetails")]
        public AuctionCaseFinancials Financials
        {
            get { return _financials; }
            set { _financials = value; }
        }

        /// <summary>
        /// A collection of informational fields that mostly consist of property/parcel info
        /// </summary>
        [XmlArray(ElementName = "CASE_ADDITIONAL_INFO")]
        [XmlArrayItem(ElementName = "CaseDetails")]
        public AuctionCaseDetails CaseDetails
        {
            get { return _additionalInfo; }
            set { _additionalInfo = value; }
        }

        /// <summary>
        /// A collection of recent docket actions
        /// </summary>
        [XmlArray(ElementName = "CASE_ACTION_INFO")]
        [XmlArrayItem(ElementName = "CaseActionDetails")]
        public AuctionCaseDockets Dockets
        {
            get { return _dockets; }
            set { _dockets = value; }
        }

        /// <summary>
        /// MyRenreTia - AuctionCase.CaseID for this case
        /// </summary>
        [XmlIgnore]
        public int CaseId { get; set; }

        /// <summary>
        /// InitialBidAmount
        /// </summary>
        [XmlAttribute(AttributeName = "_InitialBidAmount")]
        public string InitialBidAmount { get; set; }

        [XmlAttribute(AttributeName = "_OfficialRecordID")]
        public string OfficialRecordID { get; set; }
        
        #endregion
    }

    /// <summary>
    /// Factory collection for CASE_ADDITIONAL_INFO entries.
    /// </summary>
    public class AuctionCaseDetails : BaseItemCollection
    {
        /// <summary>
        /// Adds a new BaseItem to the collection.
        /// </summary>
        /// <returns>BaseItem</returns>
        public override BaseItem AddItem()
        {
            AuctionCaseDetail tmp = new AuctionCaseDetail();
            this.Add(tmp);
            return tmp;
        }
    }

    [XmlRoot("CaseDetails")]
    public class AuctionCaseDetail : BaseItem
    {
        [XmlAttribute("_PropertyAddress")]
        public string PropertyAddress { get; set; }

        [XmlAttribute("_LegalDescription")]
        public string LegalDescription { get; set; }
    }

    /// <summary>
    /// Factory collection for CASE_ACTION_INFO docket entries.
    /// </summary>
    public class AuctionCaseDockets : BaseItemCollection
    {
        /// <summary>
        /// Adds a new BaseItem to the collection.
        /// </summary>
        /// <returns>BaseItem</returns>
        public override BaseItem AddItem()
        {
            AuctionCaseDocket tmp = new AuctionCaseDocket();
            this.Add(tmp);
            return tmp;
        }
    }

    [XmlRootAttribute("CaseActionDetails")]
    public class AuctionCaseDocket : BaseItem
    {
        [XmlAttribute("_DocketDate")]
        public string DocketDate { get; set; }

        [XmlAttribute("_DocketEntry")]
        public string DocketText { get; set; }
    }

    /// <summary>
    /// Factory collection for CASE_FINANCIALS entries.
    /// </summary>
    public class AuctionCaseFinancials : BaseItemCollection
    {
        /// <summary>
        /// Adds a new BaseItem to the collection.
        /// </summary>
        /// <returns>BaseItem</returns>
        public override BaseItem AddItem()
        {
            AuctionCaseFinancial tmp = new AuctionCaseFinancial();
            this.Add(tmp);
            return tmp;
        }
    }

    [XmlRootAttribute("FinancialDetails")]
    public class AuctionCaseFinancial : BaseItem
    {
        /// <summary>
        /// These amounts are decimals, so XmlSerializer writes them in invariant culture, with a
        /// period as the decimal point whatever the machine's locale.
        /// </summary>
        [XmlAttribute("_Assessment")]
        public decimal TotalFee { get; set; }

        [XmlAttribute("_PaidTodate")]
        public decimal TotalPaid { get; set; }

        [XmlAttribute("_BalanceDue")]
        public decimal TotalAmountOutstanding { get; set; }
    }

    /// <summary>
    /// Sale result data with no XML attributes, so every public property is serialized as an
    /// element named after the property.
    /// </summary>
    public class AuctionDetail : BaseItem
    {
        #region Properties

        public DateTime SaleDate { get; set; }

        public string CaseNumber { get; set; }
        public string PropertyID { get; set; }
        public int AuctionID { get; set; }
        public DateTime SaleDateTime { get; set; }
        public bool PTS { get; set; }
        public string Status { get; set; }
        public string DisableText { get; set; }
        public decimal FinalJudgement { get; set; }
        public decimal SalePrice { get; set; }
        public decimal DepositAmount { get; set; }
        public decimal DocStamps { get; set; }

        #endregion
        #region Winning Bidder Information

        public bool NoBid { get; set; }
        public string BidderNumber { get; set; }
        public string BidderName { get; set; }
        public string BidderStreet { get; set; }
        public string BidderCity { get; set; }
        public string BidderState { get; set; }
        public string BidderZip { get; set; }
        public string BidderPhoneNumber { get; set; }
        public decimal ClerkFee { get; set; }
        public decimal WinningBidAmount { get; set; }
        public bool BackToLender { get; set; }

        #endregion
    }

    [XmlRootAttribute(ElementName = "DISPOSITION_INFO")]
    public class AuctionDispositions : BaseItemCollection
    {
        /// <summary>
        /// Adds a new BaseItem to the collection.
        /// </summary>
        /// <returns>BaseItem</returns>
        public override BaseItem AddItem()
        {
            AuctionDisposition tmp = new AuctionDisposition();
            this.Add(tmp);
            return tmp;
        }
    }

    /// <summary>
    /// The DispDetails root name only applies when this type is serialized on its own; inside
    /// AuctionCase the XmlArrayItem name is used.
    /// </summary>
    [XmlRootAttribute(ElementName = "DispDetails")]
    public class AuctionDisposition : BaseItem
    {
        #region Properties

        /// <summary>
        /// AuctionWorks DispositionDate field
        /// </summary>
        [XmlAttribute(AttributeName = "_DispDate")]
        public string DispositionDate { get; set; }

        /// <summary>
        /// AuctionWorks DispDescription field
        /// </summary>
        [XmlAttribute(AttributeName = "_DispDescription")]
        public string DispositionDescription { get; set; }

        #endregion
    }

    public class AuctionParties : BaseItemCollection
    {
        /// <summary>
        /// Adds a new BaseItem to the collection.
        /// </summary>
        /// <returns>BaseItem</returns>
        public override BaseItem AddItem()
        {
            AuctionParty tmp = new AuctionParty();
            this.Add(tmp);
            return tmp;
        }
    }

    /// <summary>
    /// Both zip strings are ignored for XML and are sent only as the 5-digit part and the +4 part
    /// derived from them.
    /// </summary>
    public class AuctionParty : BaseItem
    {
        #region Properties

        /// <summary>
        /// AuctionWorks PartyType field
        /// </summary>
        [XmlAttribute(AttributeName = "_PartyType")]
        public string PartyType { get; set; }

        /// <summary>
        /// AuctionWorks PartyName field
        /// </summary>
        [XmlAttribute(AttributeName = "_PartyName")]
        public string PartyName { get; set; }

        /// <summary>
        /// AuctionWorks PartyAddress1 field
        /// </summary>
        [XmlAttribute(AttributeName = "_PartyAddr1")]
        public string PartyAddress1 { get; set; }

        /// <summary>
        /// AuctionWorks PartyAddress 2 field
        /// </summary>
        [XmlAttribute(AttributeName = "_PartyAddr2")]
        public string PartyAddress2 { get; set; }

        /// <summary>
        /// AuctionWorks PartyCity field
        /// </summary>
        [XmlAttribute(AttributeName = "_PartyCity")]
        public string PartyCity { get; set; }

        /// <summary>
        /// AuctionWorks PartyState field
        /// </summary>
        [XmlAttribute(AttributeName = "_PartyState")]
        public string PartyState { get; set; }

        /// <summary>
        /// AuctionWorks PartyZip field
        /// </summary>
        [XmlIgnore]
        public string PartyZip { get; set; }

        /// <summary>
        /// First 5 characters of PartyZip
        /// </summary>
        [XmlAttribute(AttributeName = "_PartyZip5")]
        public string PartyZip5
        {
            get
            {
                // A zip shorter than five characters, or a null one, gives an empty _PartyZip5
                // rather than a partial value.
                if (PartyZip != null && PartyZip.Length >= 5)
                {
                    return PartyZip.Substring(0, 5);
                }
                return "";
            }
            set
            { }
        }

        /// <summary>
        /// Part of PartyZip after the dash
        /// </summary>
        [XmlAttribute(AttributeName = "_PartyZip4")]
        public string PartyZip4
        {
            get
            {
                string tmpZip4 = "";
                // Only the text after the first dash is used, so "12345-6789" gives "6789". A
                // plain nine-digit "123456789" has no dash and gives "".
                if (PartyZip != null && PartyZip.Length > 5 && PartyZip.Contains("-"))
                {
                    tmpZip4 = PartyZip.Split("-".ToCharArray())[1];
                }
                return tmpZip4;
            }
            set
            { }
        }

        /// <summary>
        /// AuctionWorks AW_AttrName field
        /// </summary>
        [XmlAttribute(AttributeName = "_AttrName")]
        public string AttorneyName { get; set; }

        /// <summary>
        /// AuctionWorks AW_AttrAddr1 field
        /// </summary>
        [XmlAttribute(AttributeName = "_AttrAddr1")]
        public string AttorneyAddress1 { get; set; }

        /// <summary>
        /// AuctionWorks AW_AttrAddr2 field
        /// </summary>
        [XmlAttribute(AttributeName = "_AttrAddr2")]
        public string AttorneyAddress2 { get; set; }

        /// <summary>
        /// AuctionWorks AW_AttrCity field
        /// </summary>
        [XmlAttribute(AttributeName = "_AttrCity")]
        public string AttorneyCity { get; set; }

        /// <summary>
        /// AuctionWorks AW_AttrState field
        /// </summary>
        [XmlAttribute(AttributeName = "_AttrState")]
        public string AttorneyState { get; set; }

        /// <summary>
        /// AuctionWorks AW_AttrZip field
        /// </summary>
        [XmlIgnore]
        public string AttorneyZip { get; set; }

        /// <summary>
        /// First 5 characters of AttorneyZip
        /// </summary>
        [XmlAttribute(AttributeName = "_AttrZip5")]
        public string AttorneyZip5
        {
            // This uses the same 5-digit rule as PartyZip5: null or fewer than 5 characters gives
            // "".
            get
            {
                if (AttorneyZip != null && AttorneyZip.Length >= 5)
                {
                    return AttorneyZip.Substring(0, 5);
                }
                return "";
            }
            set
            { }
        }

        /// <summary>
        /// Part of AttorneyZip after the dash
        /// </summary>
        [XmlAttribute(AttributeName = "_AttrZip4")]
        public string AttorneyZip4
        {
            get
            {
                string tmpZip4 = "";
                // This uses the same dash rule as PartyZip4: "12345-6789" gives "6789", and input
                // with no dash gives "".
                if (AttorneyZip != null && AttorneyZip.Length > 5 && AttorneyZip.Contains("-"))
                {
                    tmpZip4 = AttorneyZip.Split("-".ToCharArray())[1];
                }
                return tmpZip4;
            }
            set
            { }
        }

        /// <summary>
        /// AuctionWorks LongName field
        /// </summary>
        [XmlAttribute(AttributeName = "_LongName")]
        public string AttorneyAKA { get; set; }

        #endregion
    }
}
