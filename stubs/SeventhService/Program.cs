// Stand-in for the outside case-management service: hosts CcisStandInService on this machine.
using System;
using System.Configuration;
using System.ServiceModel;
using Clerk.CaseManagement.CCIS.Contracts;

namespace SeventhService.StandIn
{
    public static class Program
    {
        /// <summary>
        /// Opens the stand-in at the address given (or appSetting ServiceUrl) with the data file given (or
        /// appSetting DataFile). The address is the one 015 reads as ExternalServiceURL.
        /// </summary>
        public static ServiceHost Open(string url, string dataFile)
        {
            var host = new ServiceHost(new CcisStandInService(StandInData.Load(dataFile)), new Uri(url));
            var binding = new BasicHttpBinding { MaxReceivedMessageSize = int.MaxValue };
            host.AddServiceEndpoint(typeof(ICcisGetService), binding, "");
            host.Open();
            return host;
        }

        public static void Main(string[] args)
        {
            string url = args.Length > 0 ? args[0] : (ConfigurationManager.AppSettings["ServiceUrl"] ?? "http://127.0.0.1:8733/CcisGetService");
            string data = args.Length > 1 ? args[1] : (ConfigurationManager.AppSettings["DataFile"] ?? "ccis-data.json");
            using (var host = Open(url, data))
            {
                Console.WriteLine("Case-management stand-in listening at " + url + " (Enter stops it)");
                // Without a console (started in the background) it runs until the process is stopped.
                if (Console.ReadLine() == null)
                    System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite);
            }
        }
    }
}
