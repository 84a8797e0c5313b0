/*
 * Tests that the data layer sends its calls over WCF to a remote data service when
 * DataServiceSettings.BenchmarkDataServiceURL holds an address, and goes to the database when the
 * setting is blank or "none". Each routing test hosts one RecordingDataService instance on a free
 * loopback port over BasicHttpBinding and points the static setting at it. It then calls one
 * data-layer method and checks the class name, method name, arguments and user text that the
 * service recorded. The setting is process-wide state, so each test empties it again in a finally
 * block, and the xUnit collection keeps these tests from running in parallel with the others that
 * share it.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.ServiceModel;
using System.Xml.Serialization;
using Benchmark.Core;
using Xunit;

namespace Benchmark.Data.Tests
{
    /// <summary>
    /// A stand-in for the remote data service for the tests: it records the operation it is sent and answers
    /// with the XML of the value it is given.
    /// </summary>
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single)]
    public class RecordingDataService : IDataService
    {
        /// <summary>
        /// Holds only the most recent operation, so each check must follow the call it is about.
        /// </summary>
        public DataLayerOperationInfo Last;
        /// <summary>
        /// Must be set before any call, because its runtime type picks the serializer: 42 gives an
        /// int document and "" a string document.
        /// </summary>
        public object Answer;

        public string PerformDatalayerOperation(DataLayerOperationInfo operation)
        {
            Last = operation;
            // A null Answer throws here, because the serializer is built from its runtime type.
            var serializer = new XmlSerializer(Answer.GetType());
            using (var ms = new MemoryStream())
            {
                // The service's reply is the UTF-8 XmlSerializer document of the result.
                serializer.Serialize(new StreamWriter(ms, new System.Text.UTF8Encoding(false)), Answer);
                // Reads the bytes back with the same UTF-8 encoding without a byte order mark that
                // wrote them, so the reply starts at the XML itself.
                return new System.Text.UTF8Encoding(false).GetString(ms.ToArray());
            }
        }
    }

    /// <summary>
    /// The data layer sends its calls to the remote data service (BenchmarkDataServiceURL) when one is set, and
    /// to SQL Server when the setting is blank or "none".
    /// </summary>
    [Collection("DataServiceSettings")]
    public class DataServiceTests
    {
        /// <summary>
        /// Binding port 0 lets the OS pick an unused loopback port, which is read and then
        /// released; it is only likely to still be free when the host opens.
        /// </summary>
        private static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        [Fact]
        public void WebLinkGoesToTheDataServiceByClassMethodAndArgumentOrder()
        {
            // The answer 42 lets the test tell that AddWebLink's returned id was parsed from the
            // service's reply.
            var service = new RecordingDataService { Answer = 42 };
            string url = "http://127.0.0.1:" + FreePort() + "/DataService";
            var host = new ServiceHost(service, new Uri(url));
            // An empty relative address puts the endpoint at the base URL, which is the same
            // address the setting gets.
            host.AddServiceEndpoint(typeof(IDataService), new BasicHttpBinding(), "");
            host.Open();
            try
            {
                DataServiceSettings.BenchmarkDataServiceURL = url;
                var dal = new dalLink(new ConnectionInfo(), new User { PartyId = 9 }, null);

                int id = dal.AddWebLink(9, "Forms", "Fee schedule", "http://example.invalid/fees", "Fees");

                Assert.Equal(42, id);
                Assert.Equal("dalLink", service.Last.ClassName);
                Assert.Equal("AddWebLink", service.Last.Method);
                // The arguments are recorded in the method's declared order, with their original
                // types.
                Assert.Equal(new object[] { 9, "Forms", "Fee schedule", "http://example.invalid/fees", "Fees" }, service.Last.Parameters);
                // The signed-in User travels as text in which PartyId appears as a JSON-style
                // member.
                Assert.Contains("\"PartyId\":9", service.Last.User);
            }
            finally
            {
                // Emptying the setting sends later tests back to the database.
                DataServiceSettings.BenchmarkDataServiceURL = string.Empty;
                host.Close();
            }
        }

        [Fact]
        public void PromptAndNoteDocumentDeletesGoToTheDataService()
        {
            var service = new RecordingDataService { Answer = "" };
            string url = "http://127.0.0.1:" + FreePort() + "/DataService";
            var host = new ServiceHost(service, new Uri(url));
            host.AddServiceEndpoint(typeof(IDataService), new BasicHttpBinding(), "");
            host.Open();
            try
            {
                DataServiceSettings.BenchmarkDataServiceURL = url;

                new dalDocumentTemplate(new ConnectionInfo(), new User { PartyId = 9 }, null).DeleteDocumentTemplatePrompt(31);

                Assert.Equal("DeleteDocumentTemplatePrompt", service.Last.Method);
                Assert.Equal(new object[] { 31 }, service.Last.Parameters);

                // The recorder keeps only the last operation, so the first delete is checked
                // before the second call replaces it.
                new dalNotes(new ConnectionInfo(), new User { PartyId = 9 }, null).DeleteNoteDocumentByDocumentId(77);

                Assert.Equal("DeleteNoteDocumentByDocumentId", service.Last.Method);
                Assert.Equal(new object[] { 77 }, service.Last.Parameters);
            }
            finally
            {
                DataServiceSettings.BenchmarkDataServiceURL = string.Empty;
                host.Close();
            }
        }

        [Fact]
        public void BlankOrNoneDataServiceAddressMeansTheDatabase()
        {
            try
            {
                // Surrounding spaces and mixed case still count as "none", as the assertion shows.
                DataServiceSettings.BenchmarkDataServiceURL = " None ";
                Assert.False(DataServiceSettings.ShouldUseBenchmarkDataService());
                // Nothing needs to listen on port 1: the check goes by the setting's text alone.
                DataServiceSettings.BenchmarkDataServiceURL = "http://127.0.0.1:1/DataService";
                Assert.True(DataServiceSettings.ShouldUseBenchmarkDataService());
            }
            finally
            {
                DataServiceSettings.BenchmarkDataServiceURL = string.Empty;
            }
        }
    }
}
