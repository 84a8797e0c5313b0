// Stand-in for the outside card-payment gateways: runs GatewayStandIn until stopped.
// Usage: mono PaymentGateway.exe [port]   (default 18089)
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
                Console.Error.WriteLine("usage: PaymentGateway.exe [port]");
                return 2;
            }
            using (var gw = new GatewayStandIn(port).Start())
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
