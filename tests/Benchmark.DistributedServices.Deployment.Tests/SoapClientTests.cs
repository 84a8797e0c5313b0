/*
 * Tests the same services end to end over SOAP. Call hosts a service class on a free loopback port
 * with BasicHttpBinding, opens a ChannelFactory for the contract at that address, makes one call
 * and aborts both. Application services reached through the shared IoC container are Moq mocks.
 * The constructor registers a fresh jail mock for each test instance, and tests that need other
 * services register them before calling. The checks cover ECF filings and case lookups, warrant,
 * bond, note and release hand-offs, the service version and case-number formatting.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.ServiceModel;
using System.Xml;
using Benchmark.Application.MainModule.BondManagement;
using Benchmark.Application.MainModule.CourtCaseManagement;
using Benchmark.Application.MainModule.JailManagement;
using Benchmark.Application.MainModule.WarrantManagement;
using Benchmark.DistributedServices.MainModule;
using Benchmark.Infrastructure.CrossCutting.IoC;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using Moq;
using Oasis.LegalXml.CourtFiling.v40.CaseQuery;
using Oasis.LegalXml.CourtFiling.v40.CaseResponse;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using SydeRen;
using Xunit;

namespace Benchmark.DistributedServices.Deployment.Tests
{
    /// <summary>
    /// A SOAP client call to each operation group of the services, hosted in this process on
    /// 127.0.0.1 over the binding of Web.config (basicHttpBinding), with the application services
    /// they reach replaced in the container (no database).
    /// </summary>
    [Collection("Service container")]
    public class SoapClientTests
    {
        private static readonly IContainer Container = IoCFactory.Instance.CurrentContainer;
        /// <summary>
        /// A new mock for each test instance, so the setups of one test do not carry over into the
        /// next.
        /// </summary>
        private readonly Mock<IJailManagementService> jail = new Mock<IJailManagementService>();

        public SoapClientTests()
        {
            Container.RegisterInstance(typeof(IJailManagementService), jail.Object);
            Container.RegisterInstance(typeof(ITraceManager), new Mock<ITraceManager>().Object);
        }

        private static TResult Call<TService, TContract, TResult>(Func<TContract, TResult> call)
        {
            // Lets the OS pick an unused loopback port, reads it and releases it before the host
            // binds to it.
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            var address = new Uri(string.Format("http://127.0.0.1:{0}/{1}.svc", port, typeof(TService).Name));

            var host = new ServiceHost(typeof(TService), address);
            host.AddServiceEndpoint(typeof(TContract), new BasicHttpBinding(), "");
            // Mono's ServiceHost.Open leaves an ambient transaction on the thread that opens it, where the unit of
            // work's queries of a later test would meet it; the host is opened on a thread of its own.
            System.Threading.Tasks.Task.Factory.StartNew(host.Open, System.Threading.Tasks.TaskCreationOptions.LongRunning).Wait();
            try
            {
                // The client uses the same binding as the endpoint, so the messages match.
                var factory = new ChannelFactory<TContract>(new BasicHttpBinding(), new EndpointAddress(address));
                try
                {
                    return call(factory.CreateChannel());
                }
                finally
                {
                    // The inner finally aborts the client channel factory before the outer one
                    // aborts the host, even when the call throws.
                    factory.Abort();
                }
            }
            finally
            {
                host.Abort();
            }
        }

        [Fact]
        public void An_ecf_filing_is_kept_as_xml_named_by_its_booking_number_before_it_is_recorded()
        {
            RecordFilingRequest filing;
            // The filing is loaded from RecordFiling.xml in the test output directory.
            using (var reader = File.OpenText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RecordFiling.xml")))
                filing = (RecordFilingRequest)new System.Xml.Serialization.XmlSerializer(typeof(RecordFilingRequest)).Deserialize(reader);
            // Filings are kept in an "xml" folder under the directory named by the Logging app
            // setting.
            string kept = Path.Combine(System.Configuration.ConfigurationManager.AppSettings["Logging"], "xml");
            // The folder may already hold files from earlier runs, so the test counts them first
            // and expects one more.
            int before = Directory.Exists(kept) ? Directory.GetFiles(kept, "B100_*.xml").Length : 0;
            // The marker text "recorded" shows that the reply came from the mock rather than from
            // elsewhere.
            var recorded = new GetCaseResponse(new CaseResponseMessageType { Error = new List<ErrorType> { new ErrorType("0", "recorded") } });
            jail.Setup(j => j.RecordFiling(It.IsAny<RecordFilingRequest>())).Returns(recorded);

            GetCaseResponse answer = Call<JailService, IJailService, GetCaseResponse>(c => c.RecordFiling(filing));

            Assert.Equal("recorded", answer.CaseResponseMessage.Error[0].ErrorText.Value);
            // Exactly one new file whose name matches the filing's booking-number pattern must
            // appear for the one call.
            Assert.Equal(before + 1, Directory.GetFiles(kept, "B100_*.xml").Length);
        }

        [Fact]
        public void Ecf_GetCase_tries_the_case_id_then_the_case_number_then_the_booking_part()
        {
            var found = new GetCaseResponse(new CaseResponseMessageType { Error = new List<ErrorType> { new ErrorType("0", "found by booking") } });
            // Only the booking-number lookup is set up; the id and case-number lookups get Moq's
            // default null, so the service falls through to the next lookup.
            jail.Setup(j => j.GetCaseByBookingNumber("BK99")).Returns(found);
            // For "1234|BK99", 1234 is tried first as a case id and then as a case number, and
            // BK99, the part after the bar, is tried as a booking number.
            var request = new GetCaseRequest(new CaseQueryMessageType { CaseTrackingID = new Niem.Proxy.xsd.v20.String("1234|BK99") });

            GetCaseResponse answer = Call<JailService, IJailService, GetCaseResponse>(c => c.GetCase(request));

            Assert.Equal("found by booking", answer.CaseResponseMessage.Error[0].ErrorText.Value);
            // Confirms that the earlier lookups ran before the booking lookup answered.
            jail.Verify(j => j.GetCaseById(1234));
            jail.Verify(j => j.GetCaseByCaseNumber("1234"));
        }

        [Fact]
        public void Vendor_feed_gets_the_unexecuted_warrant_set_of_the_batch_size()
        {
            var warrants = new Mock<IWarrantManagementService>();
            var set = new XmlDocument();
            set.LoadXml("<WarrantSet><Warrant>W-1</Warrant></WarrantSet>");
            // The batch size 25 must reach the warrant service unchanged, or the mock returns
            // null.
            warrants.Setup(w => w.GetUnexecutedWarrants(25)).Returns(set);
            Container.RegisterInstance(typeof(IWarrantManagementService), warrants.Object);

            XmlDocument answer = Call<JailService, IJailService, XmlDocument>(c => c.UnExecutedWarrants(25));

            Assert.Equal("W-1", answer.SelectSingleNode("//Warrant").InnerText);
        }

        [Fact]
        public void A_jail_bond_is_handed_to_the_bond_service()
        {
            var bonds = new Mock<IBondManagementService>();
            // The mock answers true only when the bond number arrives as "B-77", so a true reply
            // shows that the entity crossed the wire intact.
            bonds.Setup(b => b.AddBond(It.Is<BondEntity>(e => e.BondNumber == "B-77"))).Returns(true);
            Container.RegisterInstance(typeof(IBondManagementService), bonds.Object);

            Assert.True(Call<JailService, IJailService, bool>(c => c.AddBond(new BondEntity { BondNumber = "B-77" })));
        }

        [Fact]
        public void A_case_note_is_created_through_the_case_service()
        {
            var cases = new Mock<ICourtCaseManagementService>();
            // The mock returns the note id 12 for any date, and the service reports this success
            // as true.
            cases.Setup(s => s.CreateCaseNote(41, "Released to county", It.IsAny<DateTime>())).Returns(12);
            Container.RegisterInstance(typeof(ICourtCaseManagementService), cases.Object);

            Assert.True(Call<JailService, IJailService, bool>(c => c.CreateCaseNote(41, "Released to county", new DateTime(2020, 5, 1))));
        }

        [Fact]
        public void A_custody_release_is_handed_to_the_jail_service()
        {
            // The release must still hold its one case after crossing the wire, or the mock
            // returns false.
            jail.Setup(j => j.CustodyRelease(It.Is<CustodyReleaseEntity>(r => r.Cases.Count == 1))).Returns(true);
            var release = new CustodyReleaseEntity { Cases = new List<CustodyReleaseCaseEntity> { new CustodyReleaseCaseEntity() } };

            Assert.True(Call<JailService, IJailService, bool>(c => c.CustodyRelease(release)));
        }

        [Fact]
        public void The_service_version_is_the_version_of_the_deployed_bin_assembly()
        {
            // Copies the assembly that holds JailService to bin under the base directory,
            // overwriting any earlier copy, so the version read from that path equals this
            // assembly's version.
            string deployed = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bin", "Benchmark.DistributedServices.Deployment.dll");
            Directory.CreateDirectory(Path.GetDirectoryName(deployed));
            File.Copy(typeof(JailService).Assembly.Location, deployed, true);

            string version = Call<JailService, IJailService, string>(c => c.GetServiceVersion());

            Assert.Equal(typeof(JailService).Assembly.GetName().Version.ToString(), version);
        }

        [Fact]
        public void The_main_module_formats_a_typed_case_number()
        {
            var cases = new Mock<ICourtCaseManagementService>();
            cases.Setup(s => s.FormatCaseNumber("09cf123")).Returns("2009 CF 000123");
            Container.RegisterInstance(typeof(ICourtCaseManagementService), cases.Object);

            // MainModuleService is hosted under its own contract; the formatted number comes from
            // the case service mock.
            Assert.Equal("2009 CF 000123", Call<MainModuleService, IMainModuleService, string>(c => c.FormatCaseNumber("09cf123")));
        }
    }
}
