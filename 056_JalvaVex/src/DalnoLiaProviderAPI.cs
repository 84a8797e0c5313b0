/*
 * Pays citation cases through a REST payment service. The constructor reads credentials, endpoint,
 * timeout and payment type from a settings list. Each of the three payment methods builds a
 * RestRequest, passes it to ExecuteRestRequest, and copies the unwrapped result into a status
 * object. ExecuteRestRequest builds a fresh RestClient per call and turns a non-200 status, an
 * empty body or a failed envelope into an exception; otherwise it unwraps the Item of the
 * DalnoLiaResponse envelope. The payment methods catch exceptions and report them through Err and
 * ErrMsg, and PayCasesAndCalcFee calls CalcFee before posting the capture request.
 */
using BMCreditCardInterface;
using RestSharp;
using RestSharp.Authenticators;
using System;
using System.Collections.Generic;
using System.Net;

namespace JalvaVex
{
    public class DalnoLiaProviderAPI : IBMCreditCardProvider, IDisposable
    {
        private readonly string _endpoint;
        private readonly int _timeout;
        private readonly string _username;
        private readonly string _password;
        private readonly string _paymentTypeId;

        /// <summary>
        /// Every key except TIMEOUT is read with the SortedList indexer, so a missing USERNAME,
        /// PASSWORD, ~~Endpoint or PAYMENTTYPEID throws KeyNotFoundException. A PAYMENTTYPEID that
        /// is present but blank throws ArgumentException below.
        /// </summary>
        public DalnoLiaProviderAPI(System.Collections.Generic.SortedList<string, string> settings)
        {
            // Force TLS 1.2 for HTTPS calls in Framework .NET
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            _username = settings["USERNAME"];
            _password = settings["PASSWORD"];
            _endpoint = settings["~~Endpoint"];
            // Milliseconds, as RestClient.Timeout expects: an absent TIMEOUT gives 300000, which
            // is five minutes, and a non-numeric value makes Convert.ToInt32 throw
            // FormatException.
            _timeout = settings.ContainsKey("TIMEOUT") ? Convert.ToInt32(settings["TIMEOUT"]) : 300000;
            _paymentTypeId = settings["PAYMENTTYPEID"];

            if (string.IsNullOrWhiteSpace(_paymentTypeId))
            {
                throw new ArgumentException("DalnoLia PaymentTypeId value not found. Please configure this in PaymentProviderSettings.", "settings");
            }
        }

        /// <summary>
        /// A new client is built for each request, so every call carries the stored credentials as
        /// Username and Password parameters along with the configured timeout.
        /// </summary>
        private RestClient GetRestClient()
        {
            return new RestClient(_endpoint)
            {
                Timeout = _timeout,
                Authenticator = new SimpleAuthenticator("Username", _username, "Password", _password)
            };
        }

        /// <summary>
        /// The body is always read as DalnoLiaResponse and only its Item is converted to T.
        /// Convert.ChangeType is used when Item implements IConvertible, as for decimal; a JSON
        /// object is instead read into T from the Item field of the body.
        /// </summary>
        private T ExecuteRestRequest<T>(IRestRequest request)
        {
            var client = GetRestClient();
            var response = client.Execute<DalnoLiaResponse>(request);
            // Only 200 counts as success, so any other status, including other 2xx codes, throws.
            // The message carries the status description, the transport error and the raw body, so
            // the caller's ErrMsg shows all three.
            if (response.StatusCode != HttpStatusCode.OK)
                throw new Exception(response.StatusDescription + Environment.NewLine + response.ErrorMessage + Environment.NewLine + response.Content);
            var data = response.Data;
            if (data == null)
                throw new Exception("No response");
            // Success is nullable, so a body without it is handled like false and goes to the else
            // branch.
            if (data.Success == true)
            {
                // Example: a fee body whose Item is 3.5 arrives as a boxed number, which is
                // IConvertible, and Convert.ChangeType turns it into 3.5m for T = decimal.
                if (data.Item is IConvertible)
                    return (T)Convert.ChangeType(data.Item, typeof(T));
                // Parsed objects are not IConvertible, so for types such as PaymentResponse the
                // raw response is read again with Item as the root element.
                return new RestSharp.Serialization.Json.JsonDeserializer { RootElement = "Item" }.Deserialize<T>(response);
            }
            else
                throw new Exception(data.FailureInformation ?? "");
        }



        /// <summary>
        /// Find the fee that will be charged for paying the given list of citations online
        /// </summary>
        /// <param name="caseDetails">List of cases to pay</param>
        /// <returns>The added fee for the transaction</returns>
        public ReturnCalcFeeStatus CalcFee(List<CaseDetail> caseDetails)
        {
            var result = new ReturnCalcFeeStatus();
            try
            {
                var request = new RestRequest("payment/step3/servicefee", Method.GET);
                request.AddParameter("ptype", this._paymentTypeId);
                // Because the request is a GET, both parameters go into the query string. The
                // amount is the total that CaseDetail.GetTotal computes over all cases.
                request.AddParameter("Amount", CaseDetail.GetTotal(caseDetails));

                var fee = ExecuteRestRequest<decimal>(request);
                // The decimal fee is narrowed to double for ReturnCalcFeeStatus; for example,
                // 3.95m becomes 3.95.
                result.Amount = (double)fee;
            }
            catch (Exception ex)
            {
                // On any failure, Amount keeps its default and ErrMsg holds the full exception
                // text.
                result.Err = true;
                result.ErrMsg = ex.ToString();
            }

            return result;
        }

        /// <summary>
        /// Sends a request to make a payment of for a list of citations to the payment system
        /// </summary>
        /// <param name="caseDetails">List of cases to pay</param>
        /// <param name="pay">Payment information</param>
        /// <returns>Transaction authorization</returns>
        public ReturnPaymentStatus PayCases(List<CaseDetail> caseDetails, Payment pay)
        {
            var result = new ReturnPaymentStatus();
            try
            {
                var request = new RestRequest("payment/capture", Method.POST);

                var response = ExecuteRestRequest<PaymentResponse>(request);

                // The Item of the capture reply is read into PaymentResponse, and its
                // TransactionID and ReceiptMessage become the invoice and message.
                result.AuthorizationInvoice = response.TransactionID;
                result.AuthorizationMessage = response.ReceiptMessage;
                // A missing PaymentAccepted is reported as not authorized.
                result.AuthorizationSuccess = response.PaymentAccepted ?? false;
                // Only the last four card characters are kept: 4111111111111111 gives 1111, a
                // shorter value such as 12 is stored whole, and null becomes an empty string.
                if (!string.IsNullOrEmpty(pay.CardNum) && pay.CardNum.Length >= 4)
                {
                    result.CardLast4Digits = pay.CardNum.Substring(pay.CardNum.Length - 4);
                }
                else
                {
                    result.CardLast4Digits = pay.CardNum ?? "";
                }
                result.CardName = pay.PaidName;
                result.CardType = pay.CardType;
                // The transaction record is the case list serialized by
                // Serializer.SerializeResponse.
                result.TransactionXML = Serializer.SerializeResponse(caseDetails, typeof(List<CaseDetail>));
            }
            catch (Exception ex)
            {
                result.Err = true;
                result.ErrMsg = ex.ToString();
            }

            return result;
        }

        /// <summary>
        /// Sends a request to make a payment of for a list of citations to the payment system with the new fee passed in
        /// </summary>
        /// <param name="paysubmit">Object containing the list of citations to pay and payment information</param>
        /// <returns>Transaction authorization</returns>
        public ReturnPaymentAndCalcFeeStatus PayCasesAndCalcFee(PaySubmission paysubmit)
        {
            var result = new ReturnPaymentAndCalcFeeStatus();

            try
            {
                // CalcFee catches its own errors, so a failed fee lookup does not stop the
                // capture; amt is then CalcFee's default Amount.
                var amt = CalcFee(paysubmit.CaseDetails).Amount;
                var req = new RestRequest("payment/capture", Method.POST);
                var response = ExecuteRestRequest<PaymentResponse>(req);

                result.Amount = amt;
                result.AuthorizationInvoice = response.TransactionID;
                result.AuthorizationMessage = response.ReceiptMessage;
                result.AuthorizationSuccess = response.PaymentAccepted ?? false;
                if (!string.IsNullOrEmpty(paysubmit.Pay.CardNum) && paysubmit.Pay.CardNum.Length >= 4)
                {
                    result.CardLast4Digits = paysubmit.Pay.CardNum.Substring(paysubmit.Pay.CardNum.Length - 4);
                }
                else
                {
                    result.CardLast4Digits = paysubmit.Pay.CardNum ?? "";
                }
                result.CardName = paysubmit.Pay.PaidName;
                result.CardType = paysubmit.Pay.CardType;
                // Unlike PayCases, the record here is PaySubmission.ToXML, which covers the whole
                // submission.
                result.TransactionXML = paysubmit.ToXML();
            }
            catch (Exception ex)
            {
                result.Err = true;
                result.ErrMsg = ex.ToString();
            }
            return result;
        }


        // To detect redundant calls
        private bool disposedValue = false;

        /// <summary>
        /// Dispose(true) only sets disposedValue the first time and does nothing on later calls;
        /// SuppressFinalize follows the standard dispose pattern.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        // IDisposable
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                disposedValue = true;
            }
        }
    }

    /// <summary>
    /// Envelope around every reply. Item is typed as object so ExecuteRestRequest can choose
    /// between conversion and re-parsing, and Success and FailureInformation report the outcome.
    /// </summary>
    public class DalnoLiaResponse
    {
        public object Item { get; set; }
        public bool? Success { get; set; }
        public string FailureInformation { get; set; }
    }

    /// <summary>
    /// Shape of a payment request: the card details are nested in CardAccount, and the fee is kept
    /// separate from PaymentAmount.
    /// </summary>
    public class PaymentRequest
    {
        public int PaymentTypeID { get; set; }
        public CardAccount CardAccount { get; set; }
        public decimal PaymentAmount { get; set; }
        public decimal ServiceFee { get; set; }
        public string PaymentInfoText { get; set; }
    }

    public class CardAccount
    {
        public string CardNumber { get; set; }
        public int ExpirationDateMonth { get; set; }
        public int ExpirationDateYear { get; set; }
        public string NameOnCard { get; set; }
        public int CardType { get; set; }
        public string BillingZip { get; set; }
        public string CVV { get; set; }
        public string EmailAddress { get; set; }
        public string Address { get; set; }
    }

    /// <summary>
    /// Payload of the payment/capture reply. PaymentAccepted, TransactionID and ReceiptMessage are
    /// the members the provider reads.
    /// </summary>
    public class PaymentResponse
    {
        public string AuthorizationCode { get; set; }
        public string TransactionID { get; set; }
        public string ReceiptMessage { get; set; }
        public string EmailSentAddresses { get; set; }
        public bool? EmailSent { get; set; }
        public bool? PaymentAccepted { get; set; }
        public PaymentResponseResult PaymentResult { get; set; }
        public PaymentResponseConvResult PaymentConvResult { get; set; }
        public int? PaymentID { get; set; }
        public int? ServicePaymentID { get; set; }
    }

    public class PaymentResponseResult
    {
        public string TransactionID { get; set; }
        public string ConvenienceTransactionID { get; set; }
    }

    public class PaymentResponseConvResult
    {
    }
}
