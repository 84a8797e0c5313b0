/*
 * Carries one electronic filing through its wizard and submission: case and court identifiers,
 * parties, fees, documents, card and payer details, exchanged XML, status dates and page
 * navigation. The constructor creates the fee, party, foreclosure, parcel, validation and document
 * objects, so a new filing starts with none of them null. Navigation stores CurrentPage, NextPage
 * and PreviousPage taken from an eFilePageOrder, whose Next and Previous find neighbours by Order.
 * CardType, CrossRefNum, ExpirationMonth, ExpirationYear and HasPayment compute their values from
 * other properties and ignore their setters. Only [DataMember] properties travel through
 * DataContractSerializer, and the rest live in memory only.
 */
using System;
using System.Runtime.Serialization;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core.Entities;
using Newtonsoft.Json;
using System.Web.Script.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Supports passing data from State to Benchmark
    /// </summary>
    [Serializable]
    [DataContract()]
    [KnownType(typeof(CourtCase))]
    [KnownType(typeof(eFileParty))]
    [KnownType(typeof(DocketCode))]
    [KnownType(typeof(eFileDocument))]
    [KnownType(typeof(System.Int32))]
    [KnownType(typeof(System.Decimal))]
    [KnownType(typeof(System.Boolean))]
    public class eFile : BaseItem<eFile>, ICloneable
    {
        eFileParties _parties;
        eFileFees _fees = new eFileFees();
        
        public CourtTypePresentation Presentation { get; set; }

        /// <summary>
        /// DataContractSerializer builds objects without running constructors or field
        /// initializers. After such deserialization, CourtTypeFees, Foreclosure, Parcel and
        /// Validation, which are not data members, stay null, while the data-member collections
        /// hold whatever the payload carried.
        /// </summary>
        public eFile()
        {
            CourtTypeFees = new CourtTypeFeesCollection();
            _parties = new eFileParties();
            Foreclosure = new eFileForeclosure();
            Parcel = new eFileParcel();
            Validation = new eFileValidation();
            Documents = new eFileDocuments();
        }

        [DataMember()]
        public DateTime AcceptedDate { get; set; }

        [DataMember()]
        public double ConvenienceFee { get; set; }

        [DataMember()]
        public decimal AmountDue { get; set; }

        [DataMember()]
        public bool EscrowAvailable { get; set; }

        [DataMember()]
        public List<List<ApplicationTemplateItem>> ApplicationTemplates { get; set; }

        [DataMember()]
        public int DocumentTemplateId { get; set; }

        [DataMember()]
        public string DocumentTemplateDocketText { get; set; }

        /// <summary>
        /// Excluded from the data contract, so the generated template bytes exist in memory only.
        /// </summary>
        [IgnoreDataMember]
        public byte[] GenerateDocumentTemplate { get; set; }

        [DataMember()]
        public string ApplicationValidationMessage { get; set; }

        [DataMember()]
        public bool ApplicationValidated { get; set; }

        [IgnoreDataMember()]
        public List<List<ApplicationTemplate>> CourtTypeApplicationTemplates { get; set; }

        /// <summary>
        /// Serialized again with Json.NET on every read, and a null ApplicationTemplates yields the
        /// text "null".
        /// </summary>
        [IgnoreDataMember()]
        public string ApplicationTemplatesJson { get { return JsonConvert.SerializeObject(ApplicationTemplates); } }

        [DataMember()]
        public string Remark { get; set; }

        [DataMember()]
        public bool ConfirmedAddress { get; set; }



        /// <summary>
        /// Has the user checked the Apply for Writ & Escrow checkbox?
        /// </summary>
        [DataMember()]
        public bool Application { get; set; }


        #region "member properties"

        /// <summary>
        /// This will return what card type the card no is
        /// </summary>
        [ScriptIgnore()]
        public string CardType
        {
            // Reads the first two characters only when CreditCardNumber has at least three, and a
            // non-digit character leaves its value at 0. A first digit of 6, 5 or 4 maps straight
            // to a brand, while 3 needs a second digit of 4 or 7 for AMEX. Anything else,
            // including numbers that are too short, gives an empty string. Example: "37..." gives
            // AMEX and "30..." gives empty.
            get
            {
                string type = string.Empty;
                try
                {
                    int card1 = 0;
                    int card2 = 0;

                    if (!string.IsNullOrEmpty(CreditCardNumber) && CreditCardNumber.Length > 2)
                    {
                        int.TryParse(CreditCardNumber.Substring(0, 1), out card1);
                        int.TryParse(CreditCardNumber.Substring(1, 1), out card2);
                    }


                    switch (card1)
                    {
                        case 6:
                            type = "DISCOVER";
                            break;
                        case 5:
                            type = "MASTERCARD";
                            break;
                        case 4:
                            type = "VISA";
                            break;
                        case 3:
                            if (card2 == 4 || card2 == 7)
                            {
                                type = "AMEX";
                            }
                            break;
                    }
                }
                catch
                {

                }
                return type;
            }
            // The setter ignores its input, and the value is always derived from CreditCardNumber.
            set { }
        }

        [DataMember()]
        public bool Existing { get; set; }

        [DataMember()]
        public int CaseId { get; set; }

        [DataMember()]
        public string CaseNumber { get; set; }

        [DataMember()]
        public string CaseStyle { get; set; }

        [DataMember()]
        public int CaseType { get; set; }

        [DataMember()]
        public string CaseTypeDescription { get; set; }

        [DataMember()]
        public string ConfirmationNumber { get; set; }

        [DataMember()]
        public int CourtType { get; set; }

        [DataMember()]
        public string CourtTypeCode { get; set; }

        [DataMember()]
        public string CourtTypeDescription { get; set; }

        /// <summary>
        /// ScriptIgnore keeps the card expiry, number and CVV out of JavaScriptSerializer output,
        /// while [DataMember] still keeps them in the data contract.
        /// </summary>
        [ScriptIgnore()]
        [DataMember()]
        public string CreditCardExpirationDate { get; set; }

        [ScriptIgnore()]
        [DataMember()]
        public string CreditCardNumber { get; set; }

        [DataMember()]
        public string CrossRefNumber { get; set; }

        /// <summary>
        /// This property allows us to get/set CrossRefNumber as a parsed long datatype.
        /// </summary>
        public long CrossRefNum
        {
            // Starts at -1 for a blank value. long.TryParse sets its out argument to 0 on failure,
            // so non-numeric text yields 0 rather than -1. Examples: "" gives -1, "abc" gives 0
            // and "1234" gives 1234. The setter ignores its input.
            get
            {
                var ret = -1L;

                if (! string.IsNullOrWhiteSpace(CrossRefNumber))
                {
                    long.TryParse(CrossRefNumber, out ret);
                }

                return ret;
            }
            set { }
        }

        /// <summary>
        /// Represents the Type of document that is being sent back in the XML Response file.
        /// 
        /// Example: DocumentType="claim_foreign_judgement"
        /// </summary>
        public string DocumentType { get; set; }

        [ScriptIgnore()]
        [DataMember()]
        public string CVV { get; set; }

        [DataMember()]
        public string TemplateSelection { get; set; }
        public CourtCasePartyTypes PartyTypes { get; set; }

        [DataMember()]
        public eFileDocuments Documents { get; set; }

        [DataMember()]
        public int EFileId { get; set; }

        [DataMember()]
        public string EfileType { get; set; }

        /// <summary>
        /// The month part of CreditCardExpirationDate (mm/yy).
        /// </summary>
        public int ExpirationMonth
        {
            // Splits on '/', so both "07/25" and a bare "07" give 7, and empty or non-numeric
            // input gives 0.
            get
            {
                int month = 0;

                if (!string.IsNullOrEmpty(CreditCardExpirationDate))
                {
                    var parts = CreditCardExpirationDate.Split(new char[] { '/' });
                    if (parts != null && parts.Count() > 0)
                    {
                        int.TryParse(parts[0], out month);
                        parts = null;
                    }
                }

                return month;
            }
            set { }
        }

        public int ExpirationYear
        {
            // Needs exactly two parts, so "07/25" gives 25 as written with no century added, while
            // "07" or "07/25/x" give 0.
            get
            {
                int year = 0;

                if (!string.IsNullOrEmpty(CreditCardExpirationDate))
                {
                    var parts = CreditCardExpirationDate.Split(new char[] { '/' });
                    if (parts != null && parts.Count() == 2)
                    {
                        int.TryParse(parts[1], out year);
                        parts = null;
                    }
                }

                return year;
            }
            set { }
        }

        [DataMember()]
        public decimal FeeAmount { get; set; }

        [DataMember()]
        public bool HasPayment
        {
            // True only when PaymentType contains a non-whitespace character, so null, empty or
            // spaces give false. It is serialized as a data member, but the setter ignores
            // incoming values.
            get
            {
                if (PaymentType == null)
                    return false;

                if (PaymentType.Trim().Length > 0)
                    return true;
                else
                    return false;
            }
            set { }
        }


        [DataMember()]
        public eFileParties Parties
        {
            get { return _parties; }
            set
            {
                _parties = value;
            }
        }

        [DataMember()]
        public eFileFees Fees
        {
            get { return _fees; }
            set
            {
                _fees = value;
            }
        }

        [DataMember()]
        public decimal PayAmount { get; set; }

        [DataMember()]
        public string PayAuthNumber { get; set; }

        [DataMember()]
        public string PaymentType { get; set; }

        [DataMember()]
        public bool PaymentWaiverRequested { get; set; }

        [DataMember()]
        public string ReceivedXML { get; set; }

        [DataMember()]
        public DateTime RejectedDate { get; set; }

        [DataMember()]
        public string RejectedReason { get; set; }

        /// <summary>
        /// The file number assigned by the filing attorney.
        /// </summary>
        public string AttorneyFileNumber { get; set; }

        [DataMember()]
        public DateTime SentBackDate { get; set; }

        [DataMember()]
        public string SentBackResponseCode { get; set; }

        [DataMember()]
        public string SentBackResponseError { get; set; }

        [DataMember()]
        public string SentXML { get; set; }

        [DataMember()]
        public string Status { get; set; }

        [DataMember()]
        public DateTime SubmissionDate { get; set; }

        [DataMember()]
        public DateTime FACCSubmissionDate { get; set; }

        [DataMember()]
        public string ExceptionMessage { get; set; }

        /// <summary>
        /// Not a data member, and fee amounts in it are read and written by fee id through the
        /// collection's indexer.
        /// </summary>
        public CourtTypeFeesCollection CourtTypeFees { get; set; }

        [DataMember()]
        public string PayerName { get; set; }

        [DataMember()]
        public string PayerAddress1 { get; set; }

        [DataMember()]
        public string PayerAddress2 { get; set; }

        [DataMember()]
        public string PayerCity { get; set; }

        [DataMember()]
        public string PayerState { get; set; }

        [DataMember()]
        public string PayerZip { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy: value fields are duplicated, but Parties, Fees,
        /// Documents, Parcel and the other reference properties are shared. Changing a party on the
        /// copy therefore changes it on the original as well.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }

        /// <summary>
        /// Returns the same shallow copy as Clone, typed as eFile.
        /// </summary>
        public eFile GetClose()
        {
            return (eFile)this.Clone();
        }

        #endregion
        #region "boolean properties"

        [DataMember()]
        public bool EmergencyFiling { get; set; }

        /// <summary>
        /// Set by the court-record service (013) from its SuppressAutoDockets app setting: the case
        /// system makes no automatic dockets while the filing is recorded.
        /// </summary>
        [DataMember()]
        public bool SuppressAutoDockets { get; set; }

        /// <summary>
        /// The claim amount of the lead document ("claimamount" file control id); goes to the new
        /// case's ClaimAmount.
        /// </summary>
        [DataMember()]
        public decimal CaseClaimAmount { get; set; }

        /// <summary>
        /// The civil case's jury demand; goes to the new case's Jury flag.
        /// </summary>
        [DataMember()]
        public bool CaseJuryDemandIndicator { get; set; }


        #endregion

        #region page navigation

        /// <summary>
        /// Not data members. Next and Previous on PageOrder find neighbours through the Order that
        /// eFilePageOrder.Add stamped on each page, so these hold pages whose Order came from that
        /// Add.
        /// </summary>
        public eFilePage CurrentPage { get; set; }
        public eFilePage NextPage { get; set; }
        public eFilePage PreviousPage { get; set; }
        public eFilePageOrder PageOrder { get; set; }

        #endregion

        /// <summary>
        /// Parcel and Foreclosure hold the property data, and their property names match several
        /// entries in Validation.ParcelValidation.
        /// </summary>
        public eFileParcel Parcel { get; set; }

        public eFileForeclosure Foreclosure { get; set; }

        public bool IsInvalid { get; set; }

        public eFileValidation Validation { get; set; }
    }
}
