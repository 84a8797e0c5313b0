/*
 * Common base for the REST clients: a derived class assigns _restClient once, then sends each
 * request through ExecuteRestRequest, which deserializes the body and turns any non-200 status or
 * empty payload into an exception.
 */
using System;
using RestSharp;
using System.Net;

namespace PioneerPaymentsLib
{
    internal class ApiBaseClient
    {
        protected RestClient _restClient;

        protected RestClient GetBasicRestClient(string endpoint, int timeout)
        {
            // Timeout is in seconds and RestSharp takes milliseconds, so 30 becomes 30000.
            return new RestClient(endpoint) {Timeout = timeout*1000};
        }

        protected T ExecuteRestRequest<T>(IRestRequest request) where T : new()
        {
            var response = _restClient.Execute<T>(request);
            if (response.StatusCode != HttpStatusCode.OK)
            {
                throw new Exception(response.StatusDescription + Environment.NewLine + response.ErrorMessage +
                                    Environment.NewLine + response.Content);
            }

            var data = response.Data;
            if (data == null)
            {
                throw new Exception("No response");
            }

            return data;
        }
    }
}
