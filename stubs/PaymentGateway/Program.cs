// Stand-in for the outside card-payment gateways: runs GatewayStandIn until stopped.
// Usage: mono PaymentGateway.exe [port] [https]   (default 18089, plain HTTP)
using System;
using System.Threading;

namespace PaymentGateway
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            int port = 18089;
            if (args.Length > 0 && !int.TryParse(args[0], out port))
            {
                Console.Error.WriteLine("usage: PaymentGateway.exe [port] [https]");
                return 2;
            }
            bool https = args.Length > 1 && string.Equals(args[1], "https", StringComparison.OrdinalIgnoreCase);
            using (var gw = new GatewayStandIn(port, https).Start())
            {
                Console.WriteLine("Payment gateway stand-in listening on " + gw.BaseUrl + " (every payment is declined)");
                var stop = new ManualResetEvent(false);
                Console.CancelKeyPress += (s, e) => { e.Cancel = true; stop.Set(); };
                AppDomain.CurrentDomain.ProcessExit += (s, e) => stop.Set();
                stop.WaitOne();
            }
            return 0;
        }
    }
}
