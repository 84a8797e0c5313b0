/*
 * Turns a CreatePendingPaymentRequest into an HCS gateway request and posts it to obtain a
 * transaction ID. The constructor copies the settings and builds the shared REST client against
 * the gateway URL. GetHcsPaymentRequest then fills in credentials, amounts, payer details and line
 * items, and GenerateTID sends that object and accepts the reply only when it echoes the same
 * RequestID. Transport, status and empty-body failures surface as exceptions from
 * ExecuteRestRequest.
 */
using System;
using System.Globalization;
using RestSharp;

namespace PioneerPaymentsLib
{
    internal class HcsApiClient : ApiBaseClient
    {
        private readonly string _hcsGatewayUrl;
        private readonly string _hcsSwipeUrl;
        private readonly string _hcsWebUrl;
        private readonly string _hcsEntityId;
        private readonly string _hcsUsername;
        private readonly string _hcsPassword;
        private readonly string _hcsPaymentPartnerId;
        private readonly string _hcsFilingFeePartnerId;
        private readonly string _confirmationPostUrl;
        private readonly int _timeout;
        private readonly string _emvUsername;
        private readonly string _emvPassword;

        internal HcsApiClient(HcsApiSettings apiSettings)
        {
            _hcsGatewayUrl = apiSettings.HcsGatewayUrl;
            _hcsSwipeUrl = apiSettings.HcsSwipeUrl;
            _hcsWebUrl = apiSettings.HcsWebUrl;
            _hcsUsername = apiSettings.HcsUsername;
            _hcsPassword = apiSettings.HcsPassword;
            _hcsEntityId = apiSettings.HcsEntityId;
            _hcsPaymentPartnerId = apiSettings.HcsPaymentPartnerId;
            _hcsFilingFeePartnerId = apiSettings.HcsFilingFeePartnerId;
            _confirmationPostUrl = apiSettings.ConfirmationPostUrl;
            _timeout = apiSettings.Timeout;
            _emvUsername = apiSettings.EmvUsername;
            _emvPassword = apiSettings.EmvPassword;
            _restClient = GetBasicRestClient(_hcsGatewayUrl, _timeout);
        }

        /// <summary>
        /// Throws rather than returning null: besides the base errors, a reply whose RequestID is
        /// blank or differs from the sent one (compared case-insensitively under the current
        /// culture) is rejected, so a caller never receives a reply matched to another request.
        /// </summary>
        internal HcsPaymentResponse GenerateTID(HcsPaymentRequest hcsRequest)
        {
            HcsPaymentResponse responseObject = null;

            RestRequest request = new RestRequest("Payment/v1/GenerateTID", Method.POST);
            request.AddJsonBody(hcsRequest);

            var response = ExecuteRestRequest<HcsPaymentResponse>(request);
            if (!string.IsNullOrWhiteSpace(response?.RequestID) &&
                string.Equals(response.RequestID, hcsRequest.RequestID, StringComparison.CurrentCultureIgnoreCase))
            {
                responseObject = response;
            }
            else
            {
                throw new Exception("Invalid HCS payment response!");
            }

            return responseObject;
        }

        /// <summary>
        /// Formats to two decimals with the invariant culture so the separator is a dot and there
        /// are no group separators, then drops the dot: 12.5 becomes "12.50" then "1250", and 1234
        /// becomes "123400".
        /// </summary>
        private string GetImpliedDecimalAmount(decimal amount)
        {
            return amount.ToString("F2", CultureInfo.InvariantCulture).Replace(".", string.Empty);
        }

        internal HcsPaymentRequest GetHcsPaymentRequest(CreatePendingPaymentRequest pendingPaymentRequest)
        {
            HcsPaymentRequest request = new HcsPaymentRequest()
            {
                RequestID = pendingPaymentRequest.RequestID,
                RedirectURL = pendingPaymentRequest.RedirectUrl,
                ConfirmationPostURL = _confirmationPostUrl
            };

            // A null fee counts as 0, so 40 with no fee gives "4000", and 40 with a 10.5 fee gives
            // "5050".
            request.TotalPaymentAmount =
                GetImpliedDecimalAmount(pendingPaymentRequest.PaymentAmount +
                                        pendingPaymentRequest.FilingFeeAmount.GetValueOrDefault());

            request.PartnerName = "Pioneer Payments";
            request.LineItem1Desc = pendingPaymentRequest.PaymentDescription;
            request.LineItem1Detail = pendingPaymentRequest.PaymentDetail;
            request.LineItem1Amount = GetImpliedDecimalAmount(pendingPaymentRequest.PaymentAmount);

            request.CustomerFirstName = pendingPaymentRequest.PayerFirstName;
            request.CustomerLastName = pendingPaymentRequest.PayerLastName;
            request.AddressLine1 = pendingPaymentRequest.PayerAddress1;
            request.AddressLine2 = pendingPaymentRequest.PayerAddress2;
            request.City = pendingPaymentRequest.PayerCity;
            request.Zipcode = pendingPaymentRequest.PayerZip;

            request.EchobackCustomData = "1"; //Must always be set to 1 to have the Cdf1 data echoed back to us on the Confirmation POST.
            request.Cdf1 = pendingPaymentRequest.CashierPartyID?.ToString();

            // EMV requests authenticate with the EMV credentials and set PartnerID; other requests
            // send EntityID with the HCS credentials and PartnerId1, plus a second partner and
            // line item when a positive filing fee is present.
            if (pendingPaymentRequest.UseEmv)
            {
                request.Username = _emvUsername;
                request.Password = _emvPassword;
                request.PartnerID = _hcsPaymentPartnerId;
            }
            else
            {
                request.EntityID = _hcsEntityId;
                request.Username = _hcsUsername;
                request.Password = _hcsPassword;
                request.PartnerId1 = _hcsPaymentPartnerId;

                // A null, zero or negative fee adds no second line item, so PartnerId2 and the
                // LineItem2 fields stay null.
                if (pendingPaymentRequest.FilingFeeAmount.GetValueOrDefault() > 0M)
                {
                    request.PartnerId2 = _hcsFilingFeePartnerId;
                    request.LineItem2Desc = pendingPaymentRequest.FilingFeeDescription;
                    request.LineItem2Detail = pendingPaymentRequest.FilingFeeDetail;
                    request.LineItem2Amount =
                        GetImpliedDecimalAmount(pendingPaymentRequest.FilingFeeAmount.Value);
                }
            }

            return request;
        }
    }
}
