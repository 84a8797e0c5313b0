/*
 * Defines the XML shapes for a foreclosure case and for a payment result. ForeClosure wraps one
 * AuctionCase, written as its CASE_INFO element, and lists the BaseItem subclasses that its nested
 * collections hold so the XML serializer can write them. ForeclosurePayment holds one
 * ForeclosurePaymentCase under CaseResult, which in turn holds a Payments list of
 * ForeClosurePaymentItem entries. Each wrapper creates its child in a field initializer, so a new
 * instance can be filled in without null checks.
 */
using System;
using System.Xml;
using System.Xml.Serialization;

namespace RenreTia.Core
{
    #region AuctionWorks Specific Classes

    /// <summary>
    /// AuctionWorks equivalent of a Case.
    /// Contains one CASE_INFO array.
    /// </summary>
    [XmlInclude(typeof(AuctionCase))]
    [XmlInclude(typeof(AuctionParty))]
    [XmlInclude(typeof(AuctionDisposition))]
    [XmlInclude(typeof(AuctionCaseDocket))]
    [XmlInclude(typeof(AuctionCaseFinancial))]
    [XmlInclude(typeof(AuctionCaseDetail))]
    public class ForeClosure : BaseItem
    {
        /// <summary>
        /// Starts as an empty AuctionCase, so Case is not null unless a caller assigns null through
        /// the setter.
        /// </summary>
        private AuctionCase _case = new AuctionCase();

        /// <summary>
        /// The CASE_INFO node in the CaseManagement XML file.
        /// </summary>
        [XmlElement("CASE_INFO")]
        public AuctionCase Case
        {
            get { return _case; }
            set { _case = value; }
        }
    }

    #endregion


    #region RenreTia Internal Classes

    [XmlRootAttribute(ElementName = "foreclosurepayment")]
    public class ForeclosurePayment
    {
        private ForeclosurePaymentCase _case = new ForeclosurePaymentCase();

        [XmlElement(ElementName = "CaseResult")]
        public ForeclosurePaymentCase CaseResult
        {
            get { return _case; }
            set { _case = value; }
        }
    }

    [XmlRootAttribute(ElementName = "CaseResult")]
    public class ForeclosurePaymentCase
    {
        private ForeClosurePaymentItems _payments = new ForeClosurePaymentItems();

        public ForeclosurePaymentCase()
        {
            // Seeds the list with one blank payment, so a newly built case already writes one
            // Payment element, and callers can fill it in through Payments[0].
            this._payments.AddItem();
        }

        /// <summary>
        /// AuctionDate is a DateTime rather than a string like the AuctionCase dates, so
        /// XmlSerializer writes it in its xs:dateTime text form.
        /// </summary>
        public DateTime AuctionDate { get; set; }

        public string CaseNumber { get; set; }

        [XmlIgnore]
        public int CaseID { get; set; }

        /// <summary>
        /// The string PropertyID is written under the element name CaseID, which is not the int
        /// CaseID property above; that property stays out of the XML.
        /// </summary>
        [XmlElement(ElementName = "CaseID")]
        public string PropertyID { get; set; }
        public string BidderNumber { get; set; }
        public string BidderName { get; set; }
        public string BidderStreet { get; set; }
        public string BidderCity { get; set; }
        public string BidderState { get; set; }
        public string BidderZip { get; set; }
        public string BidderPhone { get; set; }

        [XmlArray(ElementName = "Payments")]
        [XmlArrayItem(ElementName = "Payment")]
        public ForeClosurePaymentItems Payments
        {
            get { return this._payments; }
            set { this._payments = value; }
        }
    }

    public class ForeClosurePaymentItems : BaseItemCollection
    {
        /// <summary>
        /// Adds a new BaseItem to the collection.
        /// </summary>
        /// <returns>BaseItem</returns>
        public override BaseItem AddItem()
        {
            // Adds the new item to this list before returning it, so callers fill in the returned
            // object in place and need not add it themselves.
            ForeClosurePaymentItem tmp = new ForeClosurePaymentItem();
            this.Add(tmp);
            return tmp;
        }
    }

    /// <summary>
    /// None of these properties carry XML attributes, so XmlSerializer writes each one as a child
    /// element named after the property.
    /// </summary>
    public class ForeClosurePaymentItem : BaseItem
    {
        public DateTime DateReceived { get; set; }
        public decimal Amount { get; set; }
        public decimal AuctionBalance { get; set; }
        public decimal ClerkFee { get; set; }
        public decimal ClerkFee3Percent { get; set; }
        public decimal AuctionFee { get; set; }
        public decimal DocStamps { get; set; }
        public int TransID { get; set; }
        public string TransType { get; set; }
        public string AuthNum { get; set; }
        public decimal FundsAvailable { get; set; }
        public DateTime PaymentDate { get; set; }
        public string PaymentName { get; set; }
        public string PaymentStreet { get; set; }
        public string PaymentCity { get; set; }
        public string PaymentState { get; set; }
        public string PaymentZip { get; set; }
        public string PaymentPhone { get; set; }
        public decimal DepositAmount { get; set; }
        public decimal SaleFee { get; set; }
    }

    #endregion
}
