/*
 * Client for the Pioneer Payments API. Construction is the only point where a token is fetched: it
 * posts the API key to the token endpoint with a plain client, then builds the shared client with
 * a JWT authenticator holding that token, which every later call reuses. Each public method builds
 * one request, runs it through ExecuteRestRequest and converts any exception into an error
 * response instead of throwing, so callers must check the response rather than catch.
 */
using System;
using RestSharp;
using RestSharp.Authenticators;
using RestSharp.Deserializers;

namespace PioneerPaymentsLib
{
    internal class PioneerPaymentsApiClient : ApiBaseClient
    {
        internal readonly string _endpoint;
        internal readonly string _apiKey;
        internal readonly int _timeout;

        /// <summary>
        /// The three fields must be assigned before GetPioneerPaymentsApiRestClient runs because
        /// the token call reads them, so the constructor itself makes a network request.
        /// </summary>
        internal PioneerPaymentsApiClient(PioneerPaymentsApiSettings apiSettings)
        {
            _endpoint = apiSettings.Endpoint;
            _apiKey = apiSettings.ApiKey;
            _timeout = apiSettings.Timeout;
            _restClient = GetPioneerPaymentsApiRestClient();
        }

        /// <summary>
        /// Uses a client without authentication because it runs before a token exists; the key goes
        /// in the query string, and the token is read from the result field, giving null when the
        /// response or its data is missing.
        /// </summary>
        private string GetApiToken()
        {
            var client = GetBasicRestClient(_endpoint, _timeout);
            var request = new RestRequest("token", Method.POST);
            request.AddHeader("Accept", "application/json");
            request.AddQueryParameter("apiKey", _apiKey);

            var response = client.Execute<PioneerPaymentsApiToken>(request);
            return response?.Data?.result;
        }

        private RestClient GetPioneerPaymentsApiRestClient()
        {
            var token = GetApiToken();
            var client = GetBasicRestClient(_endpoint, _timeout);
            // JwtAuthenticator sends the token as a bearer Authorization header on each request
            // made through this client.
            client.Authenticator = new JwtAuthenticator(token);

            return client;
        }

        /// <summary>
        /// A GET built with AddObject, so statusRequest's properties become request parameters,
        /// unlike the other calls, which send JSON bodies.
        /// </summary>
        internal PioneerPaymentStatusResponse GetPioneerPaymentStatus(PioneerPaymentStatusRequest statusRequest)
        {
            PioneerPaymentStatusResponse responseObject = null;
            string errorMessage = null;
            try
            {
                var request = new RestRequest("api/PaymentStatus", Method.GET);
                request.AddObject(statusRequest);

                responseObject = ExecuteRestRequest<PioneerPaymentStatusResponse>(request);
            }
            catch (Exception ex)
            {
                // ex.ToString() is never empty, so the check below fires exactly when the call
                // threw, and the error message carries the exception type and stack trace.
                errorMessage = ex.ToString();
            }

            if (!string.IsNullOrWhiteSpace(errorMessage))
                responseObject = PioneerPaymentStatusResponse.CreateErrorResponse(statusRequest.ReferenceNumber,
                    errorMessage);

            return responseObject;
        }

        /// <summary>
        /// The three create methods differ only in endpoint; each posts the whole request as JSON
        /// and, on failure, returns an error response tagged with request.RequestID.
        /// </summary>
        internal CreatePendingPaymentResponse CreatePendingPioneerMultiplePayment(CreatePendingPaymentRequest request)
        {
            CreatePendingPaymentResponse responseObject = null;
            string errorMessage = null;
            try
            {
                var requestObj = new RestRequest("api/CreateMultiplePayment", Method.POST);
                requestObj.AddJsonBody(request);

                responseObject = ExecuteRestRequest<CreatePendingPaymentResponse>(requestObj);
            }
            catch (Exception ex)
            {
                errorMessage = ex.ToString();
            }

            if (!string.IsNullOrWhiteSpace(errorMessage))
                responseObject = CreatePendingPaymentResponse.CreateErrorResponse(request.RequestID, errorMessage);

            return responseObject;
        }

        internal CreatePendingPaymentResponse CreatePendingPioneerEFilePayment(CreatePendingPaymentRequest request)
        {
            CreatePendingPaymentResponse responseObject = null;
            string errorMessage = null;
            try
            {
                var requestObj = new RestRequest("api/CreateEFilePayment", Method.POST);
                requestObj.AddJsonBody(request);

                responseObject = ExecuteRestRequest<CreatePendingPaymentResponse>(requestObj);
            }
            catch (Exception ex)
            {
                errorMessage = ex.ToString();
            }

            if (!string.IsNullOrWhiteSpace(errorMessage))
                responseObject = CreatePendingPaymentResponse.CreateErrorResponse(request.RequestID, errorMessage);

            return responseObject;
        }

        internal CreatePendingPaymentResponse CreatePendingPioneerPayment(CreatePendingPaymentRequest request)
        {
            CreatePendingPaymentResponse responseObject = null;
            string errorMessage = null;
            try
            {
                var requestObj = new RestRequest("api/CreatePayment", Method.POST);
                requestObj.AddJsonBody(request);

                responseObject = ExecuteRestRequest<CreatePendingPaymentResponse>(requestObj);
            }
            catch (Exception ex)
            {
                errorMessage = ex.ToString();
            }

            if (!string.IsNullOrWhiteSpace(errorMessage))
                responseObject = CreatePendingPaymentResponse.CreateErrorResponse(request.RequestID, errorMessage);

            return responseObject;
        }

        /// <summary>
        /// Posts the status request as JSON; failures come back as an error response keyed by
        /// ReferenceNumber, as in GetPioneerPaymentStatus.
        /// </summary>
        internal PioneerPaymentStatusResponse UpdatePaymentStatus(PioneerPaymentStatusRequest statusRequest)
        {
            PioneerPaymentStatusResponse responseObject = null;
            string errorMessage = null;
            try
            {
                var request = new RestRequest("api/UpdatePaymentStatus", Method.POST);
                request.AddJsonBody(statusRequest);

                responseObject = ExecuteRestRequest<PioneerPaymentStatusResponse>(request);
            }
            catch (Exception ex)
            {
                errorMessage = ex.ToString();
            }

            if (!string.IsNullOrWhiteSpace(errorMessage))
                responseObject = PioneerPaymentStatusResponse.CreateErrorResponse(statusRequest.ReferenceNumber,
                    errorMessage);

            return responseObject;
        }
    }
}
