/*
 * Runs a web shop where a signed-in user buys docket documents from a cart, or buys a
 * subscription, by card payment. The cart and subscription list are read from WebUser on each
 * request. The list endpoints add case styles and digests from Helpers.GetDigest to each row, and
 * the client must send those digests back. Actions that take an id and a digest check them with
 * IsQueryStringParamsTampered before doing anything. Checkout validates the card fields, prices
 * the cart or subscription, calls ApplyPaymentToCase, then records the purchase and emails a
 * receipt. Every Json(...) call goes through the JsonNetResult override at the end.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing.Imaging;
using System.Linq;
using System.Net.Mail;
using System.Web.Mvc;
using System.Web.SessionState;
using BenchmarkWeb.Application;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Security;
using Benchmark.Business;
using FENRIZA.AppServices.Email;
using PreMailer.Net;
using Settings = BenchmarkWeb.Application.Settings;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// The class-level attribute covers every action below, including the JSON endpoints.
    /// </summary>
    [GlobalAuthorize]
    public class WebPurchaseController : Controller
    {
        /// <summary>
        /// These services arrive through the constructor and are the controller's only fields; cart
        /// and subscription data come from WebUser.
        /// </summary>
        private readonly Benchmark.Business.WebPurchase _webpurchaseservice;
        private readonly Benchmark.Business.CourtCase _caseservice;
        private readonly Benchmark.Business.WebPreferences _webPreferencesService;
		private readonly Benchmark.Business.EFile _eFileService;
		
        public WebPurchaseController(Benchmark.Business.WebPurchase webpurchaseservice,
                           Benchmark.Business.CourtCase caseservice,
                           Benchmark.Business.WebPreferences webPreferencesService,
						   Benchmark.Business.EFile eFileService)
        {
            _webpurchaseservice = webpurchaseservice;
            _caseservice = caseservice;
            _webPreferencesService = webPreferencesService;
			_eFileService = eFileService;
        }

        public ActionResult Index()
        {
            return View();
        }

        public ActionResult PurchaseHistory()
        {
            return View();
        }

        public ActionResult Subscription()
        {
            return View();
        }

        /// <summary>
        /// If the digest does not match id, the action returns null, so the client gets an empty
        /// body instead of the success object. The success flag is always true once
        /// UpdateWebPurchaseCart returns.
        /// </summary>
        public JsonResult AddToCart(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, id.ToString(), digest))
            {
                return null;
            }
            _webpurchaseservice.UpdateWebPurchaseCart(id);
            return Json(new {isSuccess = true});
        }

        public JsonResult AddAllToCart(int caseid, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, caseid.ToString(), digest))
            {
                return null;
            }

            // The cart is read before AddAllToCart runs. count is how many returned docket ids
            // have no matching CaseDocketID in it: returned ids 4,5,6 with 5 already in the cart
            // give 2.
            var purchase = WebUser.WebPurchases;
            var docids = _webpurchaseservice.AddAllToCart(caseid);
            int count = docids.Count(x => !purchase.Any(y => y.CaseDocketID == x));
            bool isSuccess = true;
            return Json(new {isSuccess, count});
        }

        public JsonResult RemoveAllFromCart()
        {
            _webpurchaseservice.RemoveAllFromCart();
            return Json(new { isSuccess = true });
        }

        public JsonResult Subscriptions()
        {
            var model = WebUser.WebSubscriptions;
            foreach (var row in model)
            {
                // The digest of each subscription id lets the client call
                // CalculateWebSubscriptionAmounts and WebPurchaseSubscription, which reject an id
                // whose digest does not match.
                row.Digest = Helpers.Helpers.GetDigest(null, row.WebSubscriptionID.ToString());
            }
            return Json(model);
        }

        public JsonResult Purchased()
        {
            var model = WebUser.WebPurchased;
            var casetitles = new Dictionary<int, Tuple<string, string>>();
            // Case styles are fetched in one call for all rows. casetitles then caches each case's
            // style and case digest, so three rows of case 7 make one entry and one GetDigest
            // call. Every row still gets its own docket digest.
            var casestyles = _caseservice.GetCaseStyles(model.Select(x => x.CaseID));
            foreach (var row in model)
            {
                if (!casetitles.ContainsKey(row.CaseID))
                {
                    casetitles.Add(row.CaseID, new Tuple<string, string>(casestyles[row.CaseID], Helpers.Helpers.GetDigest(null, row.CaseID.ToString())));
                }
                row.CaseStyle = casetitles[row.CaseID].Item1;
                row.Digest = casetitles[row.CaseID].Item2;
                row.DocketDigest = Helpers.Helpers.GetDigest(null, row.CaseDocketID.ToString());
            }
            return Json(model);
        }

        public JsonResult PurchasedExpired(int start, int end)
        {
            // The start and end values are passed unchanged to the service. The rows get the same
            // case style and digest treatment as Purchased.
            var model = _webpurchaseservice.GetWebPurchasedHistoryExpired(start, end);
            var purchases = WebUser.WebPurchases;
            var casetitles = new Dictionary<int, Tuple<string, string>>();
            var casestyles = _caseservice.GetCaseStyles(model.Select(x => x.CaseID));
            foreach (var row in model)
            {
                if (!casetitles.ContainsKey(row.CaseID))
                {
                    casetitles.Add(row.CaseID, new Tuple<string, string>(casestyles[row.CaseID], Helpers.Helpers.GetDigest(null, row.CaseID.ToString())));
                }
                row.CaseStyle = casetitles[row.CaseID].Item1;
                row.Digest = casetitles[row.CaseID].Item2;
                row.DocketDigest = Helpers.Helpers.GetDigest(null, row.CaseDocketID.ToString());
                // InCart is true when the current cart holds a row with the same CaseDocketID.
                row.InCart = purchases.Any(x=> x.CaseDocketID == row.CaseDocketID); 
            }
            return Json(model);
        }

        public JsonResult Purchases()
        {            
            // The cart rows get the same style and digest decoration, so the client can link each
            // item to its case and docket.
            var model = WebUser.WebPurchases;
            var casetitles = new Dictionary<int, Tuple<string, string>>();
            var casestyles = _caseservice.GetCaseStyles(model.Select(x => x.CaseID));
            foreach (var row in model)
            {
                if (!casetitles.ContainsKey(row.CaseID))
                {
                    casetitles.Add(row.CaseID, new Tuple<string, string>(casestyles[row.CaseID], Helpers.Helpers.GetDigest(null, row.CaseID.ToString())));
                }
                row.CaseStyle = casetitles[row.CaseID].Item1;
                row.Digest = casetitles[row.CaseID].Item2;
                row.DocketDigest = Helpers.Helpers.GetDigest(null, row.CaseDocketID.ToString());
            }
            return Json(model);
        }

        public ActionResult ViewReceipt(int transactionid, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, transactionid.ToString(), digest))
            {
                return null;
            }

            // The receipt bytes for the transaction are returned through ImageResult with the PDF
            // flag set. The transaction digest comes from the string that WebPurchase and
            // WebPurchaseSubscription return.
            var attachment = _webpurchaseservice.GetReceiptFromPurchase(transactionid);
            return new ImageResult { Bytes = attachment, PDF = true, ImageFormat = ImageFormat.Png };
        }

        /// <summary>
        /// Returns the first failing check's message, in this order: month, year, card number,
        /// first name, last name, CVV. Returns null when all checks pass.
        /// </summary>
        private string WebPurchaseCreditCardValidation(string ccNum, string lastName, string firstName, string expireMonth, string expireYear, string ccvNum)
        {
            int e;
            // The month must parse as a whole number from 1 to 12, so "13", "ab" and blank all
            // fail.
            if (string.IsNullOrWhiteSpace(expireMonth) || !int.TryParse(expireMonth, out e) || e < 1 || e > 12)
            {
                return "Error: Invalid Expiration Month (" + expireMonth + ")";
            }

            int y;
            // The year must parse and be no earlier than the current calendar year, so a two-digit
            // "27" parses to 27 and is rejected.
            if (string.IsNullOrWhiteSpace(expireYear) || !int.TryParse(expireYear, out y) || y < DateTime.Now.Year)
            {
                return "Error: Invalid Expiration Year (" + expireYear + ")";
            }

            if (string.IsNullOrWhiteSpace(ccNum))
            {
                return "Error: Invalid Credit card number (" + ccNum + ")";
            }

            if (string.IsNullOrWhiteSpace(firstName))
            {
                return "Error: Invalid First name (" + firstName + ")";
            }

            if (string.IsNullOrWhiteSpace(lastName))
            {
                return "Error: Invalid Last name (" + lastName + ")";
            }

            return string.IsNullOrWhiteSpace(ccvNum) ? "Error: Invalid CVV (" + ccvNum + ")" : null;
        }

        /// <summary>
        /// Checks out the whole cart. The result is either an error message or
        /// "receiptNumber|transactionId|digest".
        /// </summary>
        [RequireHttps]
        [AcceptVerbs(HttpVerbs.Post)]
        [ActionSessionState(SessionStateBehavior.Default)]
        [ValidateAntiForgeryToken]
        public string WebPurchase(string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth,
                                  string expireYear, string ccvNum, string routing, string account, string reference, string checkName)
        {
            var purchases = WebUser.WebPurchases;

            // An empty cart stops here, before any validation or payment call.
            if (purchases.Count == 0)
            {
                return "Nothing in shopping cart to pay for.";
            }
            // Spaces are removed before validation, so "4111 1111" is checked as "41111111". A
            // null number stays null and fails validation.
            ccNum = ccNum?.Replace(" ", "");
            string creditcarderror = WebPurchaseCreditCardValidation(ccNum, lastName, firstName, expireMonth, expireYear,
                                                                     ccvNum);

            if (!string.IsNullOrWhiteSpace(creditcarderror))
            {
                return creditcarderror;
            }
            int feeTypeId = _caseservice.GetWebPaymentTypeId();

            // The charged total comes from the cart's page count through
            // CalculateWebPaymentAmount. The per-page price is read only for the email.
            decimal total = CalculateWebPaymentAmount();
            decimal price = _webpurchaseservice.GetPricePer(Current.WebPurchaseFeeId);

            // The fee is rounded to cents with midpoints going up, so 0.125 becomes 0.13. In this
            // method it is used only in the receipt email, not in the amount charged.
            decimal convFee = (decimal)Math.Round(CalculateWebPaymentFeeForAmount(), 2, MidpointRounding.AwayFromZero);



            // The summed page count is passed as the quantity argument of ApplyPaymentToCase.
            int pages = purchases.Sum(x => x.Pages);


            // Null fields become empty strings and text fields are trimmed. The card number is not
            // trimmed because its spaces were already removed.
            PaymentReturnModel receipt = _webpurchaseservice.ApplyPaymentToCase(
                                Current.WebPurchaseFeeId,
                                pages,
                                feeTypeId,
                                total,
                                ccNum ?? "",
                                (lastName ?? "").Trim(),
                                (firstName ?? "").Trim(),
                                (address1 ?? "").Trim(),
                                (address2 ?? "").Trim(),
                                (city ?? "").Trim(),
                                (state ?? "").Trim(),
                                (zip ?? "").Trim(),
                                (expireMonth ?? "").Trim(),
                                (expireYear ?? "").Trim(),
                                (ccvNum ?? "").Trim(),
                                (routing ?? "").Trim(),
                                (account ?? "").Trim(),
                                (reference ?? "").Trim(),
                                (checkName ?? "").Trim(),
                                Current.WebPurchaseCashierId
                );
            // On a failure text, nothing is marked paid and no email is sent.
            if (!string.IsNullOrWhiteSpace(receipt.FailureText))
            {
                return "Error: " + receipt.FailureText;
            }

            // If the WebDocumentPurchaseExpireDays setting is absent, days stays 0 and the end
            // date on the receipt is the current time.
            var webDocumentPurchaseExpireDays = Current.Settings.GetSetting("WebDocumentPurchaseExpireDays");
            var documentExpireDays = 0;
            if (webDocumentPurchaseExpireDays != null)
            {
                documentExpireDays = Convert.ToInt32(webDocumentPurchaseExpireDays.SettingValue);
            }
            receipt.SubscriptionEndDate = DateTime.Now.AddDays(documentExpireDays);
            // The cart's docket ids are joined with commas, for example "12,15,40", and marked
            // paid in one call.
            string ids = string.Join(",", purchases.Select(x => x.CaseDocketID));
            _webpurchaseservice.MarkPaid(ids);

            // SendEmail logs and absorbs its own exceptions, so a mail problem does not change the
            // result returned after a successful payment.
            SendEmail(total, price, convFee, pages, receipt);

            // The digest of the transaction id lets the client open the receipt through
            // ViewReceipt.
            return receipt.ReceiptNumber + "|" + receipt.TransactionID + "|" + Helpers.Helpers.GetDigest(null, receipt.TransactionID.ToString());

        }

        /// <summary>
        /// Buys the subscription named by id. It follows the same steps as WebPurchase but prices
        /// from the subscription, not the cart.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        [ActionSessionState(SessionStateBehavior.Default)]
        [ValidateAntiForgeryToken]
        public string WebPurchaseSubscription(string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth,
                                  string expireYear, string ccvNum, string routing, string account, string reference, string checkName,
                                  int id, string digest)
        {
            // The digest check comes before any card handling, so a forged id gets only this
            // message.
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, id.ToString(), digest))
            {
                return "Error: Invalid subscription";
            }

            ccNum = ccNum?.Replace(" ", "");
            string creditcarderror = WebPurchaseCreditCardValidation(ccNum, lastName, firstName, expireMonth, expireYear,
                                                                     ccvNum);

            if (!string.IsNullOrWhiteSpace(creditcarderror))
            {
                return creditcarderror;
            }

            var webSubscriptions = WebUser.WebSubscriptions;
            var webSubscription = webSubscriptions.Find(x => x.WebSubscriptionID == id);

            // The subscription's FeeID goes in the first argument slot and feeTypeid, the web
            // payment type, in the third. This matches the order WebPurchase uses with
            // WebPurchaseFeeId and the payment type id.
            int feeTypeId = webSubscription.FeeID;
            int feeTypeid = _caseservice.GetWebPaymentTypeId();

            decimal total = webSubscription.Amount;
            // The fee is computed from the subscription amount alone and rounded the same way as
            // in WebPurchase.
            decimal convFee = (decimal)Math.Round(GetConvFee(total), 2, MidpointRounding.AwayFromZero);
            DateTime enddate = DateTime.Now.AddDays(webSubscription.Days);


            PaymentReturnModel receipt = _webpurchaseservice.ApplyPaymentToCase(
                                feeTypeId,
                                1,
                                feeTypeid,
                                total,
                                ccNum ?? "",
                                (lastName ?? "").Trim(),
                                (firstName ?? "").Trim(),
                                (address1 ?? "").Trim(),
                                (address2 ?? "").Trim(),
                                (city ?? "").Trim(),
                                (state ?? "").Trim(),
                                (zip ?? "").Trim(),
                                (expireMonth ?? "").Trim(),
                                (expireYear ?? "").Trim(),
                                (ccvNum ?? "").Trim(),
                                (routing ?? "").Trim(),
                                (account ?? "").Trim(),
                                (reference ?? "").Trim(),
                                (checkName ?? "").Trim(),
                                Current.WebPurchaseCashierId
                );
            // The end date and day count are carried on the receipt for the email template.
            receipt.SubscriptionEndDate = enddate;
            receipt.Days = webSubscription.Days;

            if (!string.IsNullOrWhiteSpace(receipt.FailureText))
            {
                return "Error: " + receipt.FailureText;
            }

            // The subscription is recorded only after the payment reports no failure.
            _webpurchaseservice.AddWebPurchaseSubscription(webSubscription.WebSubscriptionID);

            // There is no per-page price or page count for a subscription, so zeros are sent for
            // the receipt fields.
            SendEmail(total, 0.0m, convFee, 0, receipt);


            return receipt.ReceiptNumber + "|" + receipt.TransactionID + "|" + Helpers.Helpers.GetDigest(null, receipt.TransactionID.ToString());

        }

        /// <summary>
        /// Fills the receipt's display fields, renders the ReceiptEmail partial and mails it with
        /// the receipt as a PDF attachment. Any exception is logged and swallowed.
        /// </summary>
        private void SendEmail(decimal amount, decimal priceper, decimal convfee, int pages, PaymentReturnModel pReturn)
        {
            try
            {
                var model = _webPreferencesService.GetUserEmail();
                // Only an address of type PRIMARY is used. Without one, the method returns quietly
                // and no mail is sent.
                var emailaddress = model.Where(x=> x.Type == "PRIMARY").FirstOrDefault()?.Email;

                if (string.IsNullOrWhiteSpace(emailaddress))
                {
                    return;
                }
                pReturn.Pages = pages;
                // Amounts are formatted as currency for the current culture. Total adds the fee to
                // the amount, so 10.00 plus 0.30 shows as 10.30.
                pReturn.SubTotal = amount.ToString("C");
                pReturn.PricePerPage = priceper.ToString("C");
                pReturn.ConvFee = convfee.ToString("C");
                pReturn.Total = (amount + convfee).ToString("C");
                // PreMailer moves the rendered view's CSS into inline style attributes on the HTML
                // elements.
                var inlineResult = PreMailer.Net.PreMailer.MoveCssInline(Helpers.Helpers.RenderPartialToString("~/Views/WebPurchase/ReceiptEmail.ascx", pReturn, ControllerContext), false);

                // An absent setting gives an empty string, which MailAddress rejects. The catch
                // below then logs it and no mail goes out.
                string fromEmail = Settings.Setting("SmtpFromAddress")?.SettingValue ?? "";
                // The receipt bytes are wrapped in a stream and attached as Receipt.pdf. Both the
                // stream and the attachment are disposed after the send.
                using (var ms = new System.IO.MemoryStream(pReturn.ReceiptImage))
                {
                    using (var attachment = new Attachment(ms, "Receipt.pdf"))
                        Send.CaseEmail(Current.SmtpHost, Current.SmtpPort, Current.SmtpUser, Current.SmtpPassword, Current.SmtpDomain,
                            new MailAddress(fromEmail), new MailAddress(emailaddress), "Web Payment Receipt #" + pReturn.ReceiptNumber,
                            inlineResult.Html, null, attachment, Current.SmtpTLS);
                }
            }
            catch (Exception e)
            {
                MvcApplication.LogError(e);
            }

        }

        /// <summary>
        /// Previews the fee and expiry date for a subscription, using the same calculations as
        /// WebPurchaseSubscription. It returns null when the digest does not match.
        /// </summary>
        public JsonResult CalculateWebSubscriptionAmounts(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, id.ToString(), digest))
            {
                return null;
            }

            var webSubscriptions = WebUser.WebSubscriptions;
            var webSubscription = webSubscriptions.Find(x => x.WebSubscriptionID == id);
            decimal total = webSubscription.Amount;
            double convFee = Math.Round(GetConvFee(total), 2, MidpointRounding.AwayFromZero);

            return Json(new
            {
                ConvFee = convFee,
                ExpireDate = DateTime.Now.AddDays(webSubscription.Days)
            });
        }

        /// <summary>
        /// Previews the cart total, convenience fee and per-page price, using the same calculations
        /// as WebPurchase.
        /// </summary>
        public JsonResult CalculateWebPaymentAmounts()
        {
            decimal total = CalculateWebPaymentAmount();
            double convFee = Math.Round(CalculateWebPaymentFeeForAmount(), 2, MidpointRounding.AwayFromZero);
            decimal price = _webpurchaseservice.GetPricePer(Current.WebPurchaseFeeId);
            return Json(new
            {
                Total = total,
                ConvFee = convFee,
                Price = price
            });
        }

        private decimal CalculateWebPaymentAmount()
        {
            // The pages of every cart row are summed and priced by the service under
            // WebPurchaseFeeId.
            var purchases = WebUser.WebPurchases;
            var totalpages = purchases.Sum(x => x.Pages);
            return _webpurchaseservice.GetAmountToPay(Current.WebPurchaseFeeId, totalpages);
        }

        private double CalculateWebPaymentFeeForAmount()
        {
            var totalpay = CalculateWebPaymentAmount();
            // A zero total, as with an empty cart, returns 0 without calling the fee service.
            if (totalpay > .0m)
            {
                return GetConvFee(totalpay);
            }

            return 0.0d;
        }

        private double GetConvFee(decimal pay)
        {
            // The fee is asked for the current user's party and the given amount.
            return _eFileService.GetCreditConvenienceFee(Current.User.PartyId, pay, true);
        }

        /// <summary>
        /// Every Json(...) call in this controller goes through this override and is built as a
        /// JsonNetResult. The content type, encoding and request behavior chosen by the base
        /// overloads are passed on unchanged.
        /// </summary>
        protected override JsonResult Json(object data, string contentType, System.Text.Encoding contentEncoding, JsonRequestBehavior behavior)
        {
            return new JsonNetResult
            {
                Data = data,
                ContentType = contentType,
                ContentEncoding = contentEncoding,
                JsonRequestBehavior = behavior
            };
        }
    }
}
