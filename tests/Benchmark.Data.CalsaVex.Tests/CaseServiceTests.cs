/*
 * Runs SeventhCase.GetCaseParties against two local WCF hosts: one serves case data from a JSON
 * file, and the other is LogSink, which records the action of each log entry the provider sends to
 * the data service. The test points the static DataServiceSettings.BenchmarkDataServiceURL at the
 * sink. It therefore shares that state with the other classes in the DataServiceSettings
 * collection, and it resets the URL to empty in finally. MemoryCache gives the provider a
 * dictionary-backed ICache.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.ServiceModel;
using System.Xml.Serialization;
using Benchmark.Core;
using Benchmark.Data;
using Benchmark.Data.CalsaVex;
using Xunit;

namespace Benchmark.Data.CalsaVex.Tests
{
    internal class MemoryCache : ICache
    {
        private readonly Dictionary<string, object> _items = new Dictionary<string, object>();
        public bool Contains(string key) => _items.ContainsKey(key);
        /// <summary>
        /// The time and span arguments are ignored, so entries never expire during a test.
        /// </summary>
        public void Insert(string key, object value, DateTime time, TimeSpan span) => _items[key] = value;
        /// <summary>
        /// A missing key gives default(T), and a stored value of another type throws
        /// InvalidCastException.
        /// </summary>
        public T Get<T>(string key) => _items.TryGetValue(key, out var v) ? (T)v : default(T);
        public bool Exists() => true;
        public void Remove(string key) => _items.Remove(key);
        public void Update<T>(string key, T value) => _items[key] = value;
        public void Clear() => _items.Clear();
    }

    /// <summary>
    /// Takes the web log entries the provider writes for each service call (the remote data service route of
    /// 041's log, so the test needs no SQL Server).
    /// </summary>
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single)]
    public class LogSink : IDataService
    {
        /// <summary>
        /// Actions in arrival order; the count after each add also serves as the id written back
        /// into the entry.
        /// </summary>
        public List<string> Actions = new List<string>();

        /// <summary>
        /// Takes the first operation parameter as a LogEntry, records its action, assigns the next
        /// id and returns the entry serialized as XML.
        /// </summary>
        public string PerformDatalayerOperation(DataLayerOperationInfo operation)
        {
            var entry = (LogEntry)operation.Parameters[0];
            Actions.Add(entry.Action);
            entry.WebLogEntryId = Actions.Count;
            using (var ms = new MemoryStream())
            {
                // UTF8Encoding(false) writes no byte-order mark, so the returned text does not
                // start with U+FEFF.
                new XmlSerializer(typeof(LogEntry)).Serialize(new StreamWriter(ms, new System.Text.UTF8Encoding(false)), entry);
                return new System.Text.UTF8Encoding(false).GetString(ms.ToArray());
            }
        }
    }

    /// <summary>
    /// The case data of this provider comes from the outside case-management service (here its stand-in on
    /// 127.0.0.1, stubs/SeventhService, with its sample data file).
    /// </summary>
    [Collection("DataServiceSettings")]
    public class CaseServiceTests
    {
        /// <summary>
        /// Finds a free loopback port by binding port 0 and releasing it, then builds an http URL
        /// with the given path on that port.
        /// </summary>
        private static string LocalUrl(string path)
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return "http://127.0.0.1:" + port + "/" + path;
        }

        [Fact]
        public void CasePartiesComeFromTheCaseManagementServiceAndEachCallIsLogged()
        {
            string ccisUrl = LocalUrl("CcisGetService");
            string logUrl = LocalUrl("DataService");
            var sink = new LogSink();
            // Hosting an existing object needs the InstanceContextMode.Single behaviour on
            // LogSink, and the test later reads that same object's Actions.
            var logHost = new ServiceHost(sink, new Uri(logUrl));
            logHost.AddServiceEndpoint(typeof(IDataService), new BasicHttpBinding(), "");
            logHost.Open();
            // Case data comes from ccis-data.json in the test's base directory.
            var ccisHost = global::SeventhService.StandIn.Program.Open(ccisUrl, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ccis-data.json"));
            try
            {
                // Every service call writes a log entry through this static URL, so it must be set
                // before GetCaseParties runs.
                DataServiceSettings.BenchmarkDataServiceURL = logUrl;
                var user = new User { PartyId = 3, RoleTypeID = 1 };
                var conn = new ConnectionInfo { ServiceURL = ccisUrl };
                var cache = new MemoryCache();
                var seventh = new SeventhCase(user, conn, new dalNotes(conn, user, cache), cache, null, null);

                // Case 1001 yields one defendant party. The call logs both a GetParties and a
                // GetBookings action, so reading parties also reaches the bookings operation.
                var parties = seventh.GetCaseParties(1001);

                var party = Assert.Single(parties);
                Assert.Equal("DEFENDANT", party.CasePartyType);
                Assert.Equal(5001, party.Party.PartyId);
                Assert.Contains(sink.Actions, a => a.StartsWith("GetParties - "));
                Assert.Contains(sink.Actions, a => a.StartsWith("GetBookings - "));
            }
            finally
            {
                // Resetting the static URL keeps it from leaking into other tests of the same
                // collection.
                DataServiceSettings.BenchmarkDataServiceURL = string.Empty;
                ccisHost.Close();
                logHost.Close();
            }
        }
    }
}
