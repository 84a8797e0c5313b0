/*
 * Handles the web purchase side of the court system. Cart, subscription and history calls go to
 * the IWebPurchase repositories. Receipts are loaded from the document repositories, and a set of
 * TIF pages is merged into one PDF with ABCpdf. Each fee, payment and convenience-fee method
 * builds its own cGlobal from the connection string and settings group. The pricing and payment
 * methods also assign that cGlobal to the static CourtDataLayer.GlobalsShared, so whichever of
 * them ran last owns it. ApplyPaymentToCase chains the steps: price the fee on a case with CaseID
 * -1, build payment info, process the card, post the transaction, then store and return a PDF
 * receipt.
 */
using System;
using System.IO;
using System.Linq;
using System.Collections.Generic;
using FENRIZA.Court.Business;
using Benchmark.Core;
using Benchmark.Core.Interfaces.Data;
using Benchmark.Core.Entities;
using BMCreditCardInterface;
using WebSupergoo.ABCpdf11;
using Benchmark.Core.Constant;
using FENRIZA.SharedRemoting;

namespace Benchmark.Business
{
    /// <summary>
    /// Business service built on BaseBusiness. The connection, user, log, settings and cache go to
    /// the base, and the remaining dependencies are kept here for purchase, case, report, document
    /// and settings work.
    /// </summary>
    public class WebPurchase : BaseBusiness
    {
        /// <summary>
        /// Repository set passed to BaseBussinessHelper.Execute for every cart, subscription,
        /// history and MarkPaid call in this class.
        /// </summary>
        private readonly IEnumerable<IWebPurchase> _webpurchase;
        private readonly CourtCase _caseservice;
        private readonly Report _reportService;
        /// <summary>
        /// Used only by GetReceiptFromPurchase to load the page bytes of receipt documents.
        /// </summary>
        private readonly IEnumerable<IDocument> _documentRep;
        /// <summary>
        /// Supplies the two image flags and the endpoint that every GetPage call in this class
        /// passes along.
        /// </summary>
        private readonly Settings _settingService;

        public WebPurchase(ConnectionInfo connection, IUser user, IEnumerable<ILog> log, IEnumerable<IWebPurchase> webpurchase, ISetting settings, ICache cache, CourtCase caseservice, Report reportService, IEnumerable<IDocument> documentRep, Settings settingService) : base(connection, user, log, settings, cache)
        {
            _webpurchase = webpurchase;
            _caseservice = caseservice;
            _reportService = reportService;
            _documentRep = documentRep;
            _settingService = settingService;
        }

        public void AddWebPurchaseSubscription(int websubscriptionid)
        {
            Logging("SET WEB PURCHASE SUBSCRIPTION", () =>
            {
                BaseBussinessHelper.Execute(_webpurchase, x => x.AddWebPurchaseSubscription(websubscriptionid));
            }, true, websubscriptionid);
        }

        public List<int> AddAllToCart(int caseId)
        {
            return Logging("ADD ALL TO CART", () =>
            {
                // Keeps only dockets that can be purchased, have at least one document and are not
                // already bought. For example, docket 11 (purchasable, 2 docs), docket 12 (0 docs)
                // and docket 13 (already purchased) yield [11].
                var casedocketidlist = _caseservice.CaseDockets(caseId).Where(x => x.CanPurchase && x.DocumentCount > 0 && !x.Purchased).Select(x => x.CaseDocketId).ToList();
                // The repository takes the ids as one comma-joined string, so [11, 14] becomes
                // "11,14". An empty list gives an empty string, and that string is still sent.
                var casedocketids = string.Join(",", casedocketidlist);

                BaseBussinessHelper.Execute(_webpurchase, x => x.AddAllToCart(casedocketids));

                // Returns the ids as a list so the caller knows exactly which dockets were sent to
                // the cart.
                return casedocketidlist;
            }, true, caseId);
        }

        public void RemoveAllFromCart()
        {
            Logging("REMOVE ALL FROM CART", () => BaseBussinessHelper.Execute(_webpurchase, x => x.RemoveAllFromCart()), true);
        }

        public WebPurchaseSubscription GetActiveWebPurchaseSubscription()
        {
            // The explicit Func<WebPurchaseSubscription> fixes the lambda's type to the
            // subscription result passed back through Logging.
            return Logging("GET ACTIVE WEB PURCHASE SUBSCRIPTION", new Func<WebPurchaseSubscription>(() =>
            {
                return
                    BaseBussinessHelper.Execute(_webpurchase,
                        x => x.GetActiveWebPurchaseSubscription());
            }), true);
        }

        public void UpdateWebPurchaseCart(int casedocketid)
        {
            Logging("UPDATE WEB PURCHASE CART", () => BaseBussinessHelper.Execute(_webpurchase, x => x.UpdateWebPurchaseCart(casedocketid)), true, casedocketid);
        }

        /// <summary>
        /// Unlike the cart and subscription writes above, these reads call the repositories
        /// directly, without a Logging wrapper.
        /// </summary>
        public WebSubscriptions GetWebSubscriptions()
        {
            return BaseBussinessHelper.Execute(_webpurchase, x => x.GetWebSubscriptions());
        }

        public WebPurchaseHistories GetWebPurchases()
        {
            return BaseBussinessHelper.Execute(_webpurchase, x => x.GetWebPurchaseHistory());
        }

        public WebPurchaseHistories GetWebPurchasesHistory()
        {
            return BaseBussinessHelper.Execute(_webpurchase, x => x.GetWebPurchasedHistory());
        }

        public WebPurchaseHistories GetWebPurchasedHistoryExpired(int start, int end)
        {
            // start and end are passed to the repository unchanged.
            return BaseBussinessHelper.Execute(_webpurchase, x => x.GetWebPurchasedHistoryExpired(start, end));
        }

        /// <summary>
        /// Returns receipt bytes for a transaction. A single PDF page is returned as stored, an
        /// all-TIF set is merged into a new PDF, and any other mix (such as two PDF pages) yields
        /// null.
        /// </summary>
        public byte[] GetReceiptFromPurchase(int transactionid)
        {
            var receipt = BaseBussinessHelper.Execute(_webpurchase, x => x.GetReceiptForPurchase(transactionid));

            // The comparison ignores case, so "pdf" and "PDF" both match. With two PDF pages this
            // branch is skipped, the TIF test fails, and the method returns null.
            if (receipt.Count == 1 && string.Equals(receipt[0].DocumentExtension, "PDF", StringComparison.CurrentCultureIgnoreCase))
            {
                return BaseBussinessHelper.Execute(_documentRep, x => x.GetPage(receipt[0].DocumentId, false, _settingService.AsBoolean("WebUseImageWebService"), _settingService.AsBoolean("StoreImagesInDb"), _settingService.AsString("ImageWebServiceEndPoint")));
            }

            // All is true on an empty sequence, so an empty receipt list also enters this block
            // and saves a Doc with no images added.
            if (receipt.All(x => string.Equals(x.DocumentExtension, "TIF", StringComparison.CurrentCultureIgnoreCase)))
            {
                // The ABCpdf license is installed before any Doc or XImage is created in this
                // method.
                XSettings.InstallRedistributionLicense(AbcPDF.License);

                using (var doc = new Doc())
                {
                    foreach (var r in receipt)
                    {
                        // Each page is fetched with the same settings-driven GetPage arguments as
                        // the single-PDF case.
                        var t = BaseBussinessHelper.Execute(_documentRep, x => x.GetPage(r.DocumentId, false, _settingService.AsBoolean("WebUseImageWebService"), _settingService.AsBoolean("StoreImagesInDb"), _settingService.AsString("ImageWebServiceEndPoint")));

                        using (var image = new XImage())
                        {
                            image.SetData(t);

                            var width = image.Width;
                            var height = image.Height;

                            // Landscape images get width 612 and portrait or square ones get
                            // height 792; the other side is scaled by the same factor. Example:
                            // 1700x2200 gives factor 792/2200 = 0.36, so height 792 and width
                            // 0.36*1700 = 612. A 2200x1700 image gives factor 612/2200 ≈ 0.278 and
                            // height 472.
                            if (width > height)
                            {
                                var upFactor = (double)612 / width;

                                width = 612;
                                // The (int) cast truncates, so 472.9 becomes 472.
                                height = (int)(upFactor * height);
                            }
                            else
                            {
                                var upFactor = (double)792 / height;

                                height = 792;
                                width = (int)(upFactor * width);
                            }

                            // MediaBox and Rect are set from the current image before AddPage, so
                            // each page gets its own size and the image is drawn into that
                            // rectangle.
                            doc.MediaBox.Width = doc.Rect.Width = width;
                            doc.MediaBox.Height = doc.Rect.Height = height;

                            // Making the new page current makes AddImageObject draw on it rather
                            // than on the previous page.
                            doc.Page = doc.AddPage();

                            doc.AddImageObject(image, false);
                        }
                    }

                    using (var receiptOutputStream = new MemoryStream())
                    {
                        // The PDF is saved to memory and returned as bytes while the Doc is still
                        // open.
                        doc.Save(receiptOutputStream);

                        return receiptOutputStream.ToArray();
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Builds the cPaymentInfo for one payment. Expiry strings are parsed leniently and most
        /// text fields are trimmed. For the CREDIT category, the card number is passed through and
        /// its brand is inferred from the leading digits.
        /// </summary>
        private static cPaymentInfo CreatePaymentInfo(cPaymentType paymentType, decimal amountToPay, string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth, string expireYear, string ccvNum, string routing, string account, string reference, string checkName)
        {
            var eccType = string.Empty;
            var checkDigit = string.Empty;

            var expiremonth = 0;
            // A failed parse leaves 0, so "ab", an empty string or null yields month 0 instead of
            // an exception. The year is handled the same way.
            int.TryParse(expireMonth, out expiremonth);

            var expireyear = 0;
            int.TryParse(expireYear, out expireyear);

            var paymentAmount = amountToPay;

            var reference2 = string.Empty;
            var ccvNumber = string.Empty;

            // Trim is called directly, so zip, routing, account, reference, checkName and the
            // names must be non-null.
            var t_zip = zip.Trim();
            var t_routing = routing.Trim();
            var t_account = account.Trim();
            var t_reference = reference.Trim();
            var t_checkName = checkName.Trim();

            var t_lastName = lastName.Trim();
            var t_firstName = firstName.Trim();

            // Only the CREDIT category fills checkDigit, eccType and ccvNumber. Every other
            // category leaves them empty and only copies reference into reference2.
            switch (paymentType.PaymentCategory)
            {
                case "CREDIT":
                    // reference2 keeps the untrimmed reference, while t_reference holds the
                    // trimmed copy; both go into the result.
                    reference2 = reference;
                    checkDigit = ccNum;
                    if (ccvNum.Trim().Length > 0)
                    {
                        ccvNumber = ccvNum.Trim();
                    }
                    // ccNum must be at least two characters long and start with two digits,
                    // otherwise Substring or Convert.ToInt32 throws.
                    var p1 = Convert.ToInt32(checkDigit.Substring(0, 1));
                    var p2 = Convert.ToInt32(checkDigit.Substring(1, 1));

                    // The first digit selects the brand: 4 gives VISA, 5 MASTERCARD and 6
                    // DISCOVER. 3 gives AMEX only when the second digit is 4 or 7, so a number
                    // starting with 36 leaves eccType empty, as does any other first digit.
                    switch (p1)
                    {
                        case 6:
                            eccType = "DISCOVER";
                            break;
                        case 5:
                            eccType = "MASTERCARD";
                            break;
                        case 4:
                            eccType = "VISA";
                            break;
                        case 3:
                            if (p2 == 4 || p2 == 7)
                            {
                                eccType = "AMEX";
                            }
                            break;
                    }
                    break;
                default:
                    reference2 = reference;
                    break;
            }

            return new cPaymentInfo(paymentType.PaymentType, checkDigit, eccType, expiremonth, expireyear, paymentAmount, t_lastName, t_firstName, reference2, t_zip, ccvNumber, t_routing, t_account, t_reference, t_checkName);
        }

        public void MarkPaid(string casedocketids)
        {
            // Forwards the ids string as given, without a Logging wrapper.
            BaseBussinessHelper.Execute(_webpurchase, x => x.MarkPaid(casedocketids));
        }

        public decimal GetPricePer(int feeid)
        {
            // Loads a full cGlobal under the current user just to read one fee's base amount.
            using (var global = new cGlobal())
            {
                global.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, false, User.PartyId);
                global.DataLayer.Security.GetUserInfo(User.PartyId);
                global.SettingsGroup = Connection.SettingsGroup;
                global.Load(Connection.SettingsGroup);
                // Publishes this context as the static shared globals, replacing any context
                // another call set there.
                CourtDataLayer.GlobalsShared = global;

                // feeid must match a loaded fee; otherwise FirstOrDefault returns null and reading
                // FeeBaseAmount throws.
                return global.Fees.FirstOrDefault(x => x.FeeID == feeid).FeeBaseAmount;
            }
        }

        /// <summary>
        /// Prices a fee outside any real case. It adds a case with CaseID -1 to a cMasterFinancial,
        /// attaches the fee as a non-case fee with the given quantity, and returns
        /// TotalAmountOutstanding.
        /// </summary>
        public decimal GetAmountToPay(int feeId, int quantity)
        {
            using (var global = new cGlobal())
            {
                global.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, false, User.PartyId);
                global.DataLayer.Security.GetUserInfo(User.PartyId);
                global.SettingsGroup = Connection.SettingsGroup;
                global.Load(Connection.SettingsGroup);
                CourtDataLayer.GlobalsShared = global;

                using (var t_master = new cMasterFinancial(global))
                {
                    var t_case = new cCase(global.Database, global) { CaseID = -1 };

                    t_master.AddCase(t_case);

                    var fee = global.Fees.FirstOrDefault(x => x.FeeID == feeId);

                    // TempQuantity and TempFeeBaseAmount are written onto the fee object held by
                    // this call's global.Fees.
                    fee.TempQuantity = quantity;

                    fee.TempFeeBaseAmount = fee.FeeBaseAmount;

                    var feeThumbnail = new cFeeThumbnail(fee, -1, false) { CaseID = -1 };

                    // The indexer is given -1, the same CaseID set on t_case and on the thumbnail.
                    t_master[-1].AddNonCaseFee(feeThumbnail);

                    return t_master.TotalAmountOutstanding(global);
                }
            }
        }

        /// <summary>
        /// Prices one fee the same way as GetAmountToPay, then processes and posts a payment under
        /// the cashier's identity. If a "receipt" query with a TransactionID field exists, it also
        /// renders a PDF receipt, stores it on tblTransaction and returns it. Processing and
        /// posting failures come back in FailureText.
        /// </summary>
        public PaymentReturnModel ApplyPaymentToCase(int feeid, int quantity, int paymentTypeId, decimal amountToPay, string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth, string expireYear, string ccvNum, string routing, string account, string reference, string checkName, int cashierid)
        {
            var paymentReturnModel = new PaymentReturnModel();

            using (var global = new cGlobal())
            {
                // The data layer is opened as cashierid, not as the current User as in the pricing
                // methods.
                global.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, false, cashierid);
                global.DataLayer.Security.GetUserInfo(cashierid);
                global.SettingsGroup = Connection.SettingsGroup;
                global.Load(Connection.SettingsGroup);
                CourtDataLayer.GlobalsShared = global;

                var t_master = new cMasterFinancial(global);
                var t_case = new cCase(global.Database, global) { CaseID = -1 };

                t_master.AddCase(t_case);

                var fee = global.Fees.FirstOrDefault(x => x.FeeID == feeid);

                fee.TempQuantity = quantity;

                fee.TempFeeBaseAmount = fee.FeeBaseAmount;

                var feeThumbnail = new cFeeThumbnail(fee, -1, false) { CaseID = -1 };

                t_master[-1].AddNonCaseFee(feeThumbnail);

                cTransaction t_transaction = null;
                cPayment t_payment = null;

                // An unknown paymentTypeId skips the whole charge, and the else branch returns
                // "Invalid Payment Type".
                var paymentType = global.PaymentTypes.GetByID(paymentTypeId);
                if (paymentType != null)
                {
                    var t_transpaym = new cTransactionPayment(global.Database, global)
                    {
                        ReferenceNumber = "",
                        PaymentTypeID = paymentType.PaymentTypeID,
                        PaymentAmount = amountToPay
                    };

                    t_payment = new cPayment(t_transpaym, false)
                    {
                        PaymentInfo = CreatePaymentInfo(paymentType, amountToPay, ccNum, lastName, firstName, address1, address2, city, state, zip, expireMonth, expireYear, ccvNum, routing, account, reference, checkName)
                    };

                    // The payer name is lastName, a comma and firstName when the trimmed firstName
                    // is non-empty, otherwise lastName alone. firstName is tested trimmed but
                    // appended as given.
                    t_transaction = new cTransaction(global.Database, global, lastName + (firstName.Trim().Length > 0 ? ", " + firstName : ""), address1.Trim(), address2.Trim(), city.Trim(), state.Trim(), zip.Trim(), cashierid, false)
                    {
                        // PaymentLocation comes from the WebECommercePaymentLocation setting and
                        // is null when GetSetting returns null.
                        PaymentLocation = Settings.GetSetting("WebECommercePaymentLocation", null)?.SettingValue
                    };

                    // The payment is added and applied to the fee before t_master is handed to
                    // ProcessCreditCardPayments.
                    t_master.AddPayment(ref t_payment, global);

                    t_master.ApplyPayments(global, true, false, false);

                    // The status is forced to OK during card processing and restored only on
                    // success, so both failure paths save the transaction with status OK.
                    var t_save_status = t_transaction.eStatus;
                    t_transaction.eStatus = eTransactionStatus.OK;
                    try
                    {
                        var str = t_transaction.ProcessCreditCardPayments(t_master, true);
                        // A failed charge is recognized by the "Error Processing Charge" text in
                        // the result rather than by an exception. The transaction is then saved
                        // and that text returned.
                        if (str.ToString().Contains("Error Processing Charge"))
                        {
                            t_transaction.Save();

                            paymentReturnModel.FailureText = str.ToString();

                            return paymentReturnModel;
                        }
                    }
                    catch (Exception ex)
                    {
                        // A thrown exception is logged in full and the transaction saved, while
                        // only ex.Message reaches the caller.
                        var log = CreateLogEntry("ApplyPaymentToCase");
                        log.ActionResult = "ERROR";
                        log.ErrorInfo = ex.ToString();
                        WriteLogEntry(log);

                        t_transaction.Save();

                        paymentReturnModel.FailureText = ex.Message;

                        return paymentReturnModel;
                    }
                    t_transaction.eStatus = t_save_status;

                    try
                    {
                        // Posting runs only after a successful charge. If it throws, the
                        // transaction is disposed without Save and the full exception text is
                        // returned.
                        t_transaction.PostCMF(t_master);
                    }
                    catch (Exception ex)
                    {
                        var log = CreateLogEntry("ApplyPaymentToCase");
                        log.ActionResult = "ERROR";
                        log.ErrorInfo = ex.ToString();
                        WriteLogEntry(log);

                        paymentReturnModel.FailureText = ex.ToString();
                        t_transaction.Dispose();
                        t_transaction = null;
                        return paymentReturnModel;
                    }

                    paymentReturnModel.ReceiptNumber = t_transaction.ReceiptNumber.ToString();

                    // The receipt is optional. Without a "receipt" query, or with one lacking a
                    // TransactionID field, the model carries only ReceiptNumber.
                    var q = global.Queries.GetQueryByKey("receipt");
                    if (q != null)
                    {
                        int tid = 0;
                        if (q.QueryFields.Any(x => x.FieldName == "TransactionID"))
                        {
                            tid = q.QueryFields.FirstOrDefault(x => x.FieldName == "TransactionID").QueryFieldID;
                        }

                        // tid stays 0 when the field is missing, and this test also skips a field
                        // whose QueryFieldID is 0 or less.
                        if (tid > 0)
                        {
                            var args = new string[1];
                            // Report arguments use the "Name|Value" form, so TransactionID 1234
                            // gives "TransactionID|1234".
                            args[0] = string.Format("TransactionID|{0}", t_transaction.TransactionID);
                            var reportBytes = _reportService.RunReport(q.QueryID, Report.ReportFormat.PortableDocFormat, args);
                            if (reportBytes != null)
                            {
                                using (var receiptOutputStream = new MemoryStream(reportBytes))
                                {
                                    using (var receipt = new cDocument(global.Database, global)
                                    {
                                        SourceTableName = "tblTransaction",
                                        SourceTableID = t_transaction.TransactionID,
                                        DocumentExtension = "pdf",
                                        DocumentSequence = 1,
                                        PageSequence = 1
                                    })
                                    {
                                        // The record is saved, the PDF stream is written through
                                        // SaveImage, and then the record is saved again.
                                        receipt.Save();

                                        receipt.SaveImage(receiptOutputStream, false, 0, true, "", true);

                                        receipt.Save();
                                    }
                                }
                                paymentReturnModel.Receipt = true;
                                // The caller gets the same bytes that were stored, together with
                                // the transaction id they were stored under.
                                paymentReturnModel.ReceiptImage = reportBytes;
                                paymentReturnModel.TransactionID = t_transaction.TransactionID;
                            }
                        }
                    }
                }
                else
                {
                    paymentReturnModel.FailureText = "Invalid Payment Type";
                    return paymentReturnModel;
                }

                // Reached only after a successful post; the early returns above leave before these
                // calls.
                t_master?.Dispose();

                t_transaction?.Dispose();

                global.CloseAllOpenCases();
            }

            return paymentReturnModel;
        }

        /// <summary>
        /// Asks the payment provider to calculate a convenience fee for a non-case charge of
        /// feeTotal for the given party. Returns 0.0 when no provider is found or the calculation
        /// reports an error.
        /// </summary>
        public double GetCreditConvenienceFee(int partyID, decimal feeTotal)
        {
            double amount = 0.0;

            using (var global = new cGlobal())
            {
                // This data layer has no user id and is disposed with its using block. This method
                // does not set GlobalsShared.
                using (global.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true))
                {
                    global.Load(Connection.SettingsGroup);
                    global.Settings.Load(Connection.SettingsGroup);
                    using (var t_transaction = new cTransaction(global.DataLayer.DataBase, global))
                    {
                        var t_transpaym = new cTransactionPayment(global.DataLayer.DataBase, global);
                        var t_paymentType = t_transaction.GetPaymentProvider(true, t_transpaym);

                        if (t_paymentType != null)
                        {
                            var caseDetail = new CaseDetail();

                            using (var party = new cParty(global.DataLayer.DataBase, global))
                            {
                                party.Load(partyID);
                                if (party.CurrentAddress != null)
                                {
                                    // Address and names are filled only when the party has them,
                                    // and blank values become empty strings.
                                    caseDetail.Address = (!string.IsNullOrEmpty(party.CurrentAddress.ToString()) ? party.CurrentAddress.ToString() : string.Empty);
                                }
                                if (party.PrimaryPartyName != null)
                                {
                                    caseDetail.FirstName = !string.IsNullOrEmpty(party.PrimaryPartyName.FirstName) ? party.PrimaryPartyName.FirstName : string.Empty;
                                    caseDetail.LastName = party.PrimaryPartyName != null && !string.IsNullOrEmpty(party.PrimaryPartyName.LastOrBusinessName) ? party.PrimaryPartyName.LastOrBusinessName : string.Empty;
                                    caseDetail.MiddleName = party.PrimaryPartyName != null && !string.IsNullOrEmpty(party.PrimaryPartyName.MiddleName) ? party.PrimaryPartyName.MiddleName : string.Empty;
                                }
                            }

                            // Converting feeTotal from decimal to double can lose precision beyond
                            // about 15 significant digits.
                            caseDetail.FineAmount = Convert.ToDouble(feeTotal);
                            caseDetail.Charge = "NONCASE";
                            caseDetail.Code = "NC";
                            caseDetail.CaseNumber = "T-0000000000";
                            caseDetail.CitationNumber = "T-0000000000";
                            caseDetail.JurisFolder = global.Settings.CreditCardAccount;
                            caseDetail.Fund = "ECOMMERCE";
                            caseDetail.PaymentLocation = "ECOMMERCE";

                            var cases = new List<CaseDetail> { caseDetail };

                            // CalcFee receives a one-item list. Its Amount is used only when Err
                            // is false and ErrMsg is empty, so any reported error leaves 0.0.
                            var calcResponse = t_paymentType.CalcFee(cases);

                            if (!calcResponse.Err && string.IsNullOrEmpty(calcResponse.ErrMsg))
                            {
                                amount = calcResponse.Amount;
                            }
                        }
                    }
                }
            }

            return amount;
        }
    }
}
