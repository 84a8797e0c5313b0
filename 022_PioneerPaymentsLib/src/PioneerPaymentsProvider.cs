/*
 * Builds Pioneer Payments and HCS API clients from a settings list and drives a card payment from
 * pending record to confirmed status. The constructor copies configured values into readonly
 * fields, and every call builds a fresh client from them. HCS values may be overridden per payment
 * location, with the global key as fallback. PayCasesAndCalcFee creates a pending payment, raises
 * GoToPaymentWebsite with its swipe URL, and blocks while a background task polls the status every
 * ten seconds. The poll stops on confirmation, an exception, or a cancel flag set through
 * CancelPaymentConfirmationWait; that flag is the only state shared across threads.
 */
using BMCreditCardInterface;

using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace PioneerPaymentsLib
{
    /// <summary>
    /// This is a provider class to handle Pioneer Payment calls.  
    /// </summary>
    public partial class PioneerPaymentsProvider : IBMCreditCardProvider, IDisposable
    {
        /// <summary>
        /// Raised by PayCasesAndCalcFee on the calling thread, after the polling task has started
        /// and before the caller blocks on it.
        /// </summary>
        public delegate void GoToPaymentWebsiteEventHandler(string url);
        public event GoToPaymentWebsiteEventHandler GoToPaymentWebsite;

        /// <summary>
        /// Raised from the background polling task, not the caller's thread, and only after a
        /// "postable" status has been reported back through UpdatePaymentStatus.
        /// </summary>
        public delegate void PaymentConfirmedEventHandler();
        public event PaymentConfirmedEventHandler PaymentConfirmed;

        /// <summary>
        /// Filled from the "~~Endpoint" entry, which is the only setting read with the indexer. A
        /// missing entry therefore throws KeyNotFoundException from the constructor.
        /// </summary>
        private readonly string _endpoint = string.Empty;
        private readonly string _ppApiKey = string.Empty;

        private readonly int _timeout;
        private readonly SortedList<string, string> _settings;

        /// <summary>
        /// Setting keys. GetSettingForPaymentLocation also uses them as base names for per-location
        /// keys of the form NAME_LOCATION.
        /// </summary>
        private const string _PIONEERPAYMENTSAPIKEY = "PIONEERPAYMENTSAPIKEY";
        private const string _HCSGATEWAYURL = "HCSGATEWAYURL";
        private const string _HCSSWIPEURL = "HCSSWIPEURL";
        private const string _HCSWEBURL = "HCSWEBURL";
        private const string _HCSENTITYID = "HCSENTITYID";
        private const string _HCSUSERNAME = "HCSUSERNAME";
        private const string _HCSPASSWORD = "HCSPASSWORD";
        private const string _HCSPAYMENTPARTNERID = "HCSPAYMENTPARTNERID";
        private const string _HCSFILINGFEEPARTNERID = "HCSFILINGFEEPARTNERID";
        private const string _CONFIRMATIONPOSTURL = "CONFIRMATIONPOSTURL";
        private const string _TIMEOUT = "TIMEOUT";
        private const string _EMVUSERNAME = "EMVUSERNAME";
        private const string _EMVPASSWORD = "EMVPASSWORD";

        /// <summary>
        /// Global values captured at construction. GetHcsApiClient uses the credential and partner
        /// fields only when the per-location lookup returns null. The URL fields and the
        /// confirmation post URL always come from here.
        /// </summary>
        private readonly string _hcsGatewayUrl;
        private readonly string _hcsSwipeUrl;
        private readonly string _hcsWebUrl;
        private readonly string _hcsEntityId;
        private readonly string _hcsUsername;
        private readonly string _hcsPassword;
        private readonly string _hcsPaymentPartnerId;
        private readonly string _hcsFilingFeePartnerId;
        private readonly string _confirmationPostUrl;
        private readonly string _emvUsername;
        private readonly string _emvPassword;

        /// <summary>
        /// Set by CancelPaymentConfirmationWait and polled by PayCasesAndCalcFeeWork.
        /// PayCasesAndCalcFee resets it before each wait, so a cancel requested before a wait
        /// starts has no effect on that wait.
        /// </summary>
        private bool _confirmationWaitCancel = false;

        public PioneerPaymentsProvider(SortedList<string, string> settings)
        {
            _settings = settings;

            _endpoint = settings["~~Endpoint"];
            string apiKey;
            // TryGetValue leaves the local variable null when a key is absent, so every field
            // except the endpoint may end up null.
            settings.TryGetValue(_PIONEERPAYMENTSAPIKEY, out apiKey);

            string hcsGatewayUrl;
            settings.TryGetValue(_HCSGATEWAYURL, out hcsGatewayUrl);

            string hcsSwipeUrl;
            settings.TryGetValue(_HCSSWIPEURL, out hcsSwipeUrl);

            string hcsWebUrl;
            settings.TryGetValue(_HCSWEBURL, out hcsWebUrl);

            string hcsEntityId;
            settings.TryGetValue(_HCSENTITYID, out hcsEntityId);

            string hcsUsername;
            settings.TryGetValue(_HCSUSERNAME, out hcsUsername);

            string hcsPassword;
            settings.TryGetValue(_HCSPASSWORD, out hcsPassword);

            string hcsPaymentPartnerId;
            settings.TryGetValue(_HCSPAYMENTPARTNERID, out hcsPaymentPartnerId);

            string hcsFilingFeePartnerId;
            settings.TryGetValue(_HCSFILINGFEEPARTNERID, out hcsFilingFeePartnerId);

            string confirmationPostUrl;
            settings.TryGetValue(_CONFIRMATIONPOSTURL, out confirmationPostUrl);

            string timeout;
            settings.TryGetValue(_TIMEOUT, out timeout);
            // TryParse stores 0 when the text is null or not a number. With the next line, "abc"
            // becomes 0 and then 30, "-5" becomes 30, and "45" stays 45.
            int.TryParse(timeout, out _timeout);
            if (_timeout <= 0) _timeout = 30;

            string emvUsername;
            settings.TryGetValue(_EMVUSERNAME, out emvUsername);

            string emvPassword;
            settings.TryGetValue(_EMVPASSWORD, out emvPassword);

            _ppApiKey = apiKey;
            _hcsGatewayUrl = hcsGatewayUrl;
            _hcsSwipeUrl = hcsSwipeUrl;
            _hcsWebUrl = hcsWebUrl;
            _hcsUsername = hcsUsername;
            _hcsPassword = hcsPassword;
            _hcsEntityId = hcsEntityId;
            _hcsPaymentPartnerId = hcsPaymentPartnerId;
            _hcsFilingFeePartnerId = hcsFilingFeePartnerId;
            _confirmationPostUrl = confirmationPostUrl;
            _emvUsername = emvUsername;
            _emvPassword = emvPassword;
        }

        /// <summary>
        /// Builds a new client on each call from the endpoint, API key and timeout captured at
        /// construction.
        /// </summary>
        private PioneerPaymentsApiClient GetPioneerPaymentsApiClient()
        {
            PioneerPaymentsApiSettings apiSettings = new PioneerPaymentsApiSettings
            {
                Endpoint = _endpoint,
                ApiKey = _ppApiKey,
                Timeout = _timeout
            };

            return new PioneerPaymentsApiClient(apiSettings);
        }

        /// <summary>
        /// Given a base setting name, looks for PaymentLocation specific version of the setting first.
        /// Falls back to global version if local version not found.
        /// </summary>
        /// <param name="settingName">Base setting name to look for.</param>
        /// <param name="paymentLocation">Payment Location to get setting for.</param>
        /// <returns>Global or Payment Location version of the setting if found.</returns>
        private string GetSettingForPaymentLocation(string settingName, string paymentLocation)
        {
            string settingValue = null;
            if (!string.IsNullOrWhiteSpace(settingName))
            {
                if (!string.IsNullOrWhiteSpace(paymentLocation))
                {
                    // For example, setting "hcsUsername" with location "east" looks up
                    // "HCSUSERNAME_EAST" first.
                    _settings.TryGetValue(settingName.ToUpper() + "_" + paymentLocation.ToUpper(), out settingValue);
                }

                // An empty or whitespace location-specific value is treated like a missing one and
                // falls back to the plain uppercased key, for example "HCSUSERNAME". That global
                // value is returned as is, even if it is blank.
                if (string.IsNullOrWhiteSpace(settingValue))
                {
                    _settings.TryGetValue(settingName.ToUpper() ?? string.Empty, out settingValue);
                }
            }

            return settingValue;
        }

        /// <summary>
        /// Create HCS API Client based on Payment Location.
        /// </summary>
        /// <returns>HCS API Client.</returns>
        private HcsApiClient GetHcsApiClient(string paymentLocation)
        {
            // Each value is resolved location-first and then by its global key. The ?? fallbacks
            // below apply only when both lookups return null.
            string hcsEntityId = GetSettingForPaymentLocation(_HCSENTITYID, paymentLocation);
            string hcsUsername = GetSettingForPaymentLocation(_HCSUSERNAME, paymentLocation);
            string hcsPassword = GetSettingForPaymentLocation(_HCSPASSWORD, paymentLocation);
            string hcsPaymentPartnerId = GetSettingForPaymentLocation(_HCSPAYMENTPARTNERID, paymentLocation);
            string emvUsername = GetSettingForPaymentLocation(_EMVUSERNAME, paymentLocation);
            string emvPassword = GetSettingForPaymentLocation(_EMVPASSWORD, paymentLocation);
            string hcsFilingFeePartnerId = GetSettingForPaymentLocation(_HCSFILINGFEEPARTNERID, paymentLocation);

            HcsApiSettings hcsApiSettings = new HcsApiSettings
            {
                HcsEntityId = hcsEntityId ?? _hcsEntityId,
                HcsFilingFeePartnerId = hcsFilingFeePartnerId ?? _hcsFilingFeePartnerId,
                HcsGatewayUrl = _hcsGatewayUrl,
                HcsPassword = hcsPassword ?? _hcsPassword,
                HcsPaymentPartnerId = hcsPaymentPartnerId ?? _hcsPaymentPartnerId,
                HcsSwipeUrl = _hcsSwipeUrl,
                HcsUsername = hcsUsername ?? _hcsUsername,
                HcsWebUrl = _hcsWebUrl,
                ConfirmationPostUrl = _confirmationPostUrl,
                Timeout = _timeout,
                EmvUsername = emvUsername ?? _emvUsername,
                EmvPassword = emvPassword ?? _emvPassword
            };
            return new HcsApiClient(hcsApiSettings);
        }


        #region Public Methods

        /// <summary>
        /// Any exception becomes an error response carrying the request's RequestID and the full
        /// exception text. If the client returns null without throwing, null is returned.
        /// </summary>
        public CreatePendingPaymentResponse CreatePendingPioneerPayment(CreatePendingPaymentRequest request)
        {
            CreatePendingPaymentResponse response = null;
            string error = null;
            try
            {
                PioneerPaymentsApiClient ppApiClient = GetPioneerPaymentsApiClient();

                response = ppApiClient.CreatePendingPioneerPayment(request);
            }
            catch (Exception ex)
            {
                error = ex.ToString();
            }

            if (!string.IsNullOrWhiteSpace(error))
                response = CreatePendingPaymentResponse.CreateErrorResponse(request.RequestID, error);

            return response;
        }

        /// <summary>
        /// Same exception-to-error-response wrapping as CreatePendingPioneerPayment, but it calls
        /// the client's multiple-payment operation.
        /// </summary>
        public CreatePendingPaymentResponse CreatePendingPioneerMultiplePayment(CreatePendingPaymentRequest request)
        {
            CreatePendingPaymentResponse response = null;
            string error = null;
            try
            {
                PioneerPaymentsApiClient ppApiClient = GetPioneerPaymentsApiClient();

                response = ppApiClient.CreatePendingPioneerMultiplePayment(request);
            }
            catch (Exception ex)
            {
                error = ex.ToString();
            }

            if (!string.IsNullOrWhiteSpace(error))
                response = CreatePendingPaymentResponse.CreateErrorResponse(request.RequestID, error);

            return response;
        }

        /// <summary>
        /// Unlike the pending-payment methods, this one does not catch exceptions. Failures in
        /// client setup, request building or GenerateTID reach the caller.
        /// </summary>
        public HcsPaymentResponse CreateHcsPayment(CreatePendingPaymentRequest pendingPaymentRequest)
        {
            if (pendingPaymentRequest == null) throw new ArgumentNullException(nameof(pendingPaymentRequest));

            // The payment location picks which location-specific HCS credentials and partner IDs
            // the client uses.
            HcsApiClient hcsClient = GetHcsApiClient(pendingPaymentRequest.PaymentLocation);

            HcsPaymentRequest hcsPaymentRequest = hcsClient.GetHcsPaymentRequest(pendingPaymentRequest);

            return hcsClient.GenerateTID(hcsPaymentRequest);
        }

        #endregion Public Methods


        /// <summary>
        /// The polling loop checks the flag before and after each ten-second sleep. A cancel
        /// therefore ends the wait within about one sleep period, unless a status call is already
        /// in progress.
        /// </summary>
        public void CancelPaymentConfirmationWait()
        {
            _confirmationWaitCancel = true;
        }

        /// <summary>
        /// Blocks the caller until the payment is confirmed, canceled or fails. Errors are reported
        /// through Err and ErrMsg on the returned status rather than thrown.
        /// </summary>
        public ReturnPaymentAndCalcFeeStatus PayCasesAndCalcFee(PaySubmission paySubmit)
        {
            // Created up front so the error block at the end always has an object to mark, even
            // when the polling task never runs.
            ReturnPaymentAndCalcFeeStatus response = new ReturnPaymentAndCalcFeeStatus();
            string error = null;

            try
            {
                int receiptNum = 0;
                // A receipt number that is not numeric leaves receiptNum at 0, which is then sent
                // as the TransactionID.
                int.TryParse(paySubmit.Pay.ReceiptNumber, out receiptNum);

                CaseDetail caseDetail = paySubmit.CaseDetails?.FirstOrDefault();
                // Null parts are joined as empty strings. Last name only gives "Last, ", and no
                // case details gives ", ". Receipt "1234" then produces a detail such as "1234 -
                // Last, First".
                string combinedName = string.Join(", ", caseDetail?.LastName, caseDetail?.FirstName);

                string paymentDetail = paySubmit.Pay.ReceiptNumber + " - " + combinedName;

                // Only the first case detail supplies the location, so the result is null when
                // there are no case details.
                string paymentLocation = paySubmit.CaseDetails?.FirstOrDefault()?.PaymentLocation;

                // Casting PayAmount from double to decimal throws OverflowException for NaN,
                // infinity or very large values. The outer catch turns that exception into ErrMsg.
                CreatePendingPaymentRequest pendingPaymentRequest = new CreatePendingPaymentRequest()
                {
                    PayerFirstName = paySubmit.Pay.FirstName,
                    PayerLastName = paySubmit.Pay.LastName,
                    PayerAddress1 = paySubmit.Pay.AddressStreet,
                    PayerCity = paySubmit.Pay.AddressCity,
                    PayerState = paySubmit.Pay.AddressState,
                    PayerZip = paySubmit.Pay.AddressZip,

                    EmailAddress = paySubmit.Pay.Email,

                    PaymentAmount = (decimal)paySubmit.Pay.PayAmount,
                    PaymentDescription = "Benchmark Transaction",
                    PaymentDetail = paymentDetail,
                    TransactionID = receiptNum,
                    PaymentDate = DateTime.Now,

                    UseEmv = true,
                    PaymentLocation = paymentLocation
                };

                PioneerPaymentsApiClient ppApiClient = GetPioneerPaymentsApiClient();

                CreatePendingPaymentResponse pendingPaymentResponse = ppApiClient.CreatePendingPioneerPayment(pendingPaymentRequest);

                // A null response or a Success value other than true takes the else branch. That
                // branch uses the service's message, or a fixed text when there is none.
                if (pendingPaymentResponse?.Success == true)
                {
                    // Extract SwipeURL
                    string swipeUrl = pendingPaymentResponse.SwipeUrl;


                    // Run confirmation wait loop on a separate task
                    using (var cancelSource = new CancellationTokenSource())
                    {
                        CancellationToken cancelToken = cancelSource.Token;

                        // Cleared before the task starts, so a cancel left over from an earlier
                        // wait does not end this one immediately.
                        _confirmationWaitCancel = false;
                        // The task receives the same source and token, which lets the work cancel
                        // itself. When it does, the caller learns of it through the token rather
                        // than an exception.
                        var confirmationTask = Task<ReturnPaymentAndCalcFeeStatus>.Factory.StartNew(() =>
                            PayCasesAndCalcFeeWork(ppApiClient, pendingPaymentResponse, cancelSource, cancelToken), cancelToken);

                        // Any handler runs synchronously here while polling is already counting
                        // down on the other thread.
                        GoToPaymentWebsite?.Invoke(swipeUrl);

                        try
                        {
                            // The work breaks out of its loop instead of throwing on cancel, so
                            // AggregateException occurs only if the work fails outside its own try
                            // block.
                            confirmationTask.Wait();

                            response = confirmationTask.Result;
                        }
                        catch (AggregateException ae)
                        {
                            error = ae.ToString();
                        }
                    }
                }
                else
                {
                    // The literal below is used only when the service gave no message.
                    error = pendingPaymentResponse?.Message ?? "Unable to create pending Pioneer Payment record.";
                }
            }
            catch (Exception ex)
            {
                error = ex.ToString();
            }

            if (!string.IsNullOrWhiteSpace(error))
            {
                // When the task returned, this marks its result object, so its own Err and ErrMsg
                // may be overwritten.
                response.Err = true;
                response.ErrMsg = error;
            }

            return response;
        }


        /// <summary>
        /// Performs what is needed to be done on a separate thread.  Mainly, waits until payment is
        /// completed by user.  Returns when a payment confirmation has been received from Pioneer Payments.
        /// </summary>
        /// <param name="ppApiClient">The constructed Pioneer Payments API client.</param>
        /// <param name="pendingPaymentResponse">The pending payment response from the call to generate a pending payment.</param>
        /// <param name="cancelTokenSource">The cancellation token source used to cancel the wait.</param>
        /// <param name="cancelToken">The cancellation token to monitor if the user canceled.</param>
        /// <returns></returns>
        private ReturnPaymentAndCalcFeeStatus PayCasesAndCalcFeeWork(PioneerPaymentsApiClient ppApiClient,
            CreatePendingPaymentResponse pendingPaymentResponse, CancellationTokenSource cancelTokenSource, CancellationToken cancelToken)
        {
            // Holds the outcome across iterations. It stays at its defaults if the loop ends
            // without confirmation.
            ReturnPaymentAndCalcFeeStatus response = new ReturnPaymentAndCalcFeeStatus();
            string error = null;
            bool paymentConfirmed = false;
            // Runs until a confirmation is seen or the token is canceled. The token can be
            // canceled by either cancel check or by the exception handler.
            while (cancelToken.IsCancellationRequested == false && !paymentConfirmed)
            {
                // If not canceled, then check if CancelPaymentConfirmationWait has been invoked

                if (_confirmationWaitCancel)
                {
                    // Canceling the source here makes the final check report "User aborted" unless
                    // an error was already recorded.
                    cancelTokenSource.Cancel();
                    break;
                }

                try
                {
                    // Wait before checking for payment confirmation from Pioneer Payments
                    Thread.Sleep(10 * 1000);

                    // Checked again after the sleep, so a cancel made during the sleep does not
                    // trigger another status call.
                    if (_confirmationWaitCancel)
                    {
                        cancelTokenSource.Cancel();
                        break;
                    }

                    // Get Payment Status Request
                    PioneerPaymentStatusRequest ppStatusRequest = new PioneerPaymentStatusRequest()
                    {
                        ReferenceNumber = pendingPaymentResponse.ReferenceNumber
                    };

                    // Get Payment Status from Pioneer Payments
                    PioneerPaymentStatusResponse ppStatusResponse = ppApiClient.GetPioneerPaymentStatus(ppStatusRequest);

                    // If payment has been confirmed, then stop checking
                    if (ppStatusResponse?.Success == true &&
                        !string.IsNullOrWhiteSpace(ppStatusResponse.ConfirmationNumber) &&
                        !(string.Equals(ppStatusResponse.PaymentStatus, "pending", StringComparison.CurrentCultureIgnoreCase)))
                    {
                        // Any status other than "pending" (case-insensitive) counts as final once
                        // it is successful and has a confirmation number. For example, "declined"
                        // with a confirmation number ends the loop with AuthorizationSuccess
                        // false.
                        paymentConfirmed = true;
                    }

                    // If payment is confirmed, then we want to return the status from the plugin
                    if (paymentConfirmed)
                    {
                        // Defaults to failure and records the raw status text. Only "postable"
                        // changes this to an approval.
                        response.AuthorizationSuccess = false;
                        response.AuthorizationInvoice = ppStatusResponse.PaymentStatus;
                        response.AuthorizationMessage = ppStatusResponse.PaymentStatus;

                        if (string.Equals(ppStatusResponse.PaymentStatus, "postable", StringComparison.CurrentCultureIgnoreCase))
                        {
                            // Reports the convenience fee, converted to double, as the Amount
                            // rather than the payment amount.
                            response.Amount = (double)ppStatusResponse.ConvenienceFee;
                            response.AuthorizationSuccess = true;
                            response.AuthorizationInvoice = "APPROVED";
                            response.AuthorizationMessage = "APPROVED";

                            // Notify Pioneer Payments of posting
                            ppApiClient.UpdatePaymentStatus(ppStatusRequest);

                            PaymentConfirmed?.Invoke();
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any exception, including one from UpdatePaymentStatus or a PaymentConfirmed
                    // handler, cancels the token and ends the loop. The stored error text then
                    // takes precedence over the abort message.
                    cancelTokenSource.Cancel();

                    error = ex.ToString();
                }
            }

            // If no other error and canceled, then make sure to handle that case differently
            if (cancelToken.IsCancellationRequested && string.IsNullOrWhiteSpace(error))
                error = "User aborted wait for payment confirmation.";

            // Err is set here for both exceptions and user aborts.
            if (!string.IsNullOrWhiteSpace(error))
            {
                response.Err = true;
                response.ErrMsg = error;
            }

            return response;
        }


        // To detect redundant calls
        private bool disposedValue = false;

        // This code added to correctly implement the disposable pattern.
        protected virtual void Dispose(bool disposing)
        {
            // Holds no resources and only records that disposal happened. A second call does
            // nothing.
            if (!disposedValue)
            {
                if (disposing)
                {
                }

                disposedValue = true;
            }
        }

        // This code added to correctly implement the disposable pattern.
        public void Dispose()
        {
            // Standard disposable-pattern call that keeps the runtime from finalizing an object
            // already disposed.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Sent on each poll. It carries only the reference number taken from the pending-payment
    /// response.
    /// </summary>
    public class PioneerPaymentStatusRequest
    {
        #region Properties

        /// <summary>
        /// The reference number from a previously submitted payment request.
        /// </summary>
        public string ReferenceNumber { get; set; }


        #endregion Properties
    }

    /// <summary>
    /// The polling loop reads Success, ConfirmationNumber, PaymentStatus and ConvenienceFee. Only
    /// ConvenienceFee is copied into the result, and only for "postable" payments.
    /// </summary>
    public class PioneerPaymentStatusResponse
    {
        #region Properties

        /// <summary>
        /// The reference number from a previously submitted payment request.
        /// </summary>
        public string ReferenceNumber { get; set; }

        /// <summary>
        /// Status of the payment.
        /// </summary>
        public string PaymentStatus { get; set; }

        /// <summary>
        /// Confirmation number of the payment.
        /// </summary>
        public string ConfirmationNumber { get; set; }

        /// <summary>
        /// Convenience fee collected with the payment.
        /// </summary>
        public decimal ConvenienceFee { get; set; }

        /// <summary>
        /// Payment amount recorded for the transaction.
        /// </summary>
        public decimal PaymentAmount { get; set; }

        /// <summary>
        /// Was the status request/response successful?
        /// </summary>
        public bool Success { get; set; }

        /// <summary>
        /// Message indicating status.
        /// </summary>
        public string Message { get; set; }

        #endregion Properties

        #region Static Methods

        /// <summary>
        /// Builds a failed response. PaymentStatus and ConfirmationNumber stay null and the amounts
        /// stay 0, so the polling loop never treats it as confirmed.
        /// </summary>
        public static PioneerPaymentStatusResponse CreateErrorResponse(string referenceNumber, string errorMessage)
        {
            PioneerPaymentStatusResponse response = new PioneerPaymentStatusResponse()
            {
                ReferenceNumber = referenceNumber,
                Success = false,
                Message = errorMessage
            };

            return response;
        }

        #endregion Static Methods
    }
}
