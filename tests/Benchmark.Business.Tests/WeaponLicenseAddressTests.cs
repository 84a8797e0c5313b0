/*
 * Tests the weapon-licence address check against a geocoder that answers a single HTTP request on
 * the loopback interface. AskGeocoder picks a free port and serves one JSON reply on a background
 * task. It points the provider at that geocoder through GisSettings and returns the query string
 * the provider sent. The two facts check the outcome for a reply with one candidate and for a
 * reply with none, and how the address is encoded into the request.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using Benchmark.Business.Provider.WeaponLicense;
using Benchmark.Core;
using Benchmark.Core.Interfaces;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Settings passed to the provider, where only WLGISEndpoint carries a value; every other
    /// ISetting member answers with a constant false, null or empty list.
    /// </summary>
    internal class GisSettings : ISetting
    {
        public string WLGISEndpoint { get; set; }
        public Setting GetSetting(string settingKey, string category = null) => null;
        public bool HideWebClosedCaseEvents => false;
        public CourtPersonalEventPartyLinks CalendarLinks => null;
        public bool StampProposedOrderDocket => false;
        public bool StoreDocumentsAsPdfA => false;
        public bool StripPDFAForDownloads => false;
        public string SignedLinkedDocumentsStorageLocation => null;
        public List<string> WLCourtTypes => new List<string>();
        public bool FlattenRedactedImagesOnDownload => false;
    }

    /// <summary>
    /// The weapon-licence e-filing checks the applicant's address with the county's GIS geocoder
    /// (setting WLGISEndpoint; here a geocoder on 127.0.0.1 that answers one request).
    /// </summary>
    public class WeaponLicenseAddressTests
    {
        /// <summary>
        /// Runs one provider call against a listener that answers one request with replyJson. It
        /// hands back the provider's result through response and returns the raw query string the
        /// listener saw, leading '?' included.
        /// </summary>
        private static string AskGeocoder(string replyJson, string address, out ValidAddressResponse response)
        {
            // Binding to port 0 makes the OS choose a free port; the listener is stopped so
            // HttpListener can register a prefix on the same number.
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            string prefix = "http://127.0.0.1:" + port + "/geocode/";
            using (var http = new HttpListener())
            {
                http.Prefixes.Add(prefix);
                http.Start();
                string query = null;
                // GetContext blocks until a request arrives, so the reply is served on a
                // background task while the provider call below runs on this thread.
                var serve = Task.Run(() =>
                {
                    var ctx = http.GetContext();
                    query = ctx.Request.Url.Query;
                    var bytes = Encoding.UTF8.GetBytes(replyJson);
                    ctx.Response.ContentType = "application/json";
                    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                    ctx.Response.Close();
                });
                // The endpoint is the registered prefix plus a path, so the provider's request
                // falls under that prefix.
                response = new WeaponLicenseGISProvider(new GisSettings { WLGISEndpoint = prefix + "findAddressCandidates" }).IsValidAddress(address);
                // Waits up to 10 seconds so query is written before it is returned; a timeout does
                // not throw and leaves query null.
                serve.Wait(10000);
                return query;
            }
        }

        [Fact]
        public void AddressTheGeocoderFindsIsValid()
        {
            string query = AskGeocoder("{\"candidates\":[{\"address\":\"100 MAIN ST\"}]}", "100 Main St, Lakeview", out var response);

            Assert.True(response.Valid);
            // The address is form-encoded into SingleLine: spaces become '+' and the comma becomes
            // %2c, compared here without regard to case.
            Assert.Contains("SingleLine=100+Main+St%2c+Lakeview", query, StringComparison.OrdinalIgnoreCase);
            Assert.Contains("f=pjson", query);
        }

        [Fact]
        public void AddressWithNoCandidateIsOutsideTheCounty()
        {
            AskGeocoder("{\"candidates\":[]}", "1 Nowhere Rd", out var response);

            Assert.False(response.Valid);
            Assert.Equal("NOT IN LAKEVIEW COUNTY", response.Remark);
        }
    }
}
