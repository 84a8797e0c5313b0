/*
 * Builds WCF client proxies over a basic HTTP binding with five-minute timeouts and maximum
 * message and reader quotas. GetListService is a typed shortcut that passes its URL straight to
 * CreateWebChannel.
 */
using Benchmark.Data.ElectronicServiceListService;
using System;
using System.ServiceModel;

namespace Benchmark.Data.Service
{
    public static class ServiceHelper
    {
        /// <summary>
        /// T must be a service contract interface. A null URL fails at StartsWith, and a malformed
        /// one throws when the Uri is constructed.
        /// </summary>
        public static T CreateWebChannel<T>(string serviceURL) where T : class
        {
            BasicHttpBinding binding = new BasicHttpBinding();
            binding.OpenTimeout = new TimeSpan(0, 5, 0);
            binding.ReceiveTimeout = new TimeSpan(0, 5, 0);
            binding.SendTimeout = new TimeSpan(0, 5, 0);
            binding.CloseTimeout = new TimeSpan(0, 5, 0);
            // Raising every quota to Int32.MaxValue lifts WCF's small default limits, so large
            // list responses are not rejected.
            binding.ReaderQuotas.MaxArrayLength = Int32.MaxValue;
            binding.ReaderQuotas.MaxBytesPerRead = Int32.MaxValue;
            binding.ReaderQuotas.MaxDepth = Int32.MaxValue;
            binding.ReaderQuotas.MaxNameTableCharCount = Int32.MaxValue;
            binding.ReaderQuotas.MaxStringContentLength = Int32.MaxValue;
            binding.MaxReceivedMessageSize = Int32.MaxValue;
            binding.MaxBufferSize = Int32.MaxValue;

            // The check is case-sensitive, so a URL starting with "HTTPS" gets no transport
            // security.
            if (serviceURL.StartsWith("https"))
            {
                binding.Security.Mode = BasicHttpSecurityMode.Transport;
            }

            return ChannelFactory<T>.CreateChannel(binding, new EndpointAddress(new Uri(serviceURL)));
        }

        public static ElectronicServicePort GetListService(string url)
        {
            return ServiceHelper.CreateWebChannel<ElectronicServicePort>(url);
        }
    }
}
