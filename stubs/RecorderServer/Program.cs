// Stand-in for the county recorders' servers, run as a program beside the eRecord service (011):
// `mono RecorderServer.exe [port]` listens on 127.0.0.1 (port 47037 unless given, the port of 011's settings) until Enter (or until killed, when its input is closed).
using System;

namespace RecorderServer
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 47037;
            using (var server = new RecorderStandIn(port))
            {
                Console.WriteLine("Recorder stand-in listening on " + server.BaseUrl);
                if (Console.ReadLine() == null) System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite);
            }
        }
    }
}
