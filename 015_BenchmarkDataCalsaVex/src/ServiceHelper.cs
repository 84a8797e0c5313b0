/*
 * Turns an address into a WCF proxy for ICcisGetService. A blank address is rejected, a basic HTTP
 * binding gets five-minute timeouts and raised size quotas, https adds transport security, and
 * each call returns a new channel.
 */
using System;
using System.ServiceModel;
using Clerk.CaseManagement.CCIS.Contracts;

namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// Opens the client channel to the outside case-management service (ICcisGetService) at the address the
    /// connection carries (ConnectionInfo.ServiceURL, from the ExternalServiceURL setting).
    /// </summary>
    internal static class ServiceHelper
    {
        public static ICcisGetService GetService(string serviceURL)
        {
            // Null, empty or whitespace addresses fail here, before the Uri constructor sees them.
            if (string.IsNullOrWhiteSpace(serviceURL))
                throw new InvalidOperationException("No address is set for the case-management service (ExternalServiceURL).");

            BasicHttpBinding binding = new BasicHttpBinding();
            binding.OpenTimeout = new TimeSpan(0, 5, 0);
            binding.ReceiveTimeout = new TimeSpan(0, 5, 0);
            binding.SendTimeout = new TimeSpan(0, 5, 0);
            binding.CloseTimeout = new TimeSpan(0, 5, 0);
            // Lifts the 65,536-byte default cap so that large replies are not rejected.
            binding.MaxReceivedMessageSize = int.MaxValue;
            binding.ReaderQuotas.MaxArrayLength = int.MaxValue;
            binding.ReaderQuotas.MaxStringContentLength = int.MaxValue;
            binding.ReaderQuotas.MaxDepth = 128;
            if (serviceURL.StartsWith("https", StringComparison.OrdinalIgnoreCase))
                binding.Security.Mode = BasicHttpSecurityMode.Transport;

            return ChannelFactory<ICcisGetService>.CreateChannel(binding, new EndpointAddress(new Uri(serviceURL)));
        }
    }
}
