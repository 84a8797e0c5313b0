/*
 * Runs eRecordServiceManagement.ProcessPackages against a local recorder on a free loopback port,
 * then checks what was submitted and what the service recorded on the package. Each test creates a
 * separate AppDomain with the current setup, creates Pass inside it and calls Run across the
 * domain boundary. Run returns plain strings so the results can cross back. The first test checks
 * the submission under the transaction ID and the Modify call; the second checks that the commit
 * came after the package was modified.
 */
using System;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using Benchmark.Application.MainModule.eRecordManagement;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Recording;
using Benchmark.Domain.MainModule.Settings;
using FENRIZA.Domain.Core;
using Moq;
using RecorderServer;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    public class eRecordSubmissionTests
    {
        /// <summary>
        /// Runs one ProcessPackages pass in its own AppDomain: under Mono the asmx client swaps the
        /// domain's configuration for System.Web's, which would hide this test dll's appSettings
        /// from the other tests.
        /// </summary>
        public class Pass : MarshalByRefObject
        {
            public string[] Run(string recordingSystem, string endPointUrl)
            {
                // The package body contains a PACKAGE element, and the first test looks for that
                // text in what the recorder received.
                var item = new cErecord { UserName = "agent", Password = "secret",
                    PackageSubmitted = "<PRIA_REQUEST xmlns=\"eRecord\"><PACKAGE /></PRIA_REQUEST>" };
                var packages = new Mock<IeRecordRepository>();
                packages.Setup(r => r.GetUnsubmittedRecordings()).Returns(new[] { item }.AsQueryable());
                // No package is in the submitted state, so the pass handles only the new package.
                packages.Setup(r => r.GetSubmittedRecordings()).Returns(Enumerable.Empty<cErecord>().AsQueryable());
                bool committed = false;
                var unitOfWork = new Mock<IUnitOfWork>();
                // At commit time the callback records whether Modify had already been called with
                // this item, so result[3] shows that the change preceded a commit.
                unitOfWork.Setup(u => u.CommitAndRefreshChanges()).Callback(() => committed = packages.Invocations.Any(i => i.Method.Name == "Modify" && i.Arguments[0] == item));
                packages.Setup(r => r.UnitOfWork).Returns(unitOfWork.Object);
                var service = Fakes.Create<eRecordServiceManagement>(packages.Object, new Mock<ISettingsRepository>().Object);

                service.ProcessPackages(recordingSystem, endPointUrl);

                bool modified = packages.Invocations.Any(i => i.Method.Name == "Modify" && i.Arguments[0] == item);
                // The results are the transaction ID, the status, whether Modify was called, and
                // whether that happened before a commit.
                return new[] { item.TransactionID.ToString(), item.Status, modified.ToString(), committed.ToString() };
            }
        }

        /// <summary>
        /// Binding port 0 lets the system pick a free port, which is read and then released so the
        /// recorder can bind it.
        /// </summary>
        private static int FreePort()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            return port;
        }

        [Fact]
        public void An_unsubmitted_package_goes_to_the_OnCore_recorder_and_keeps_its_transaction_number_and_status()
        {
            var domain = AppDomain.CreateDomain("eRecordPass", null, AppDomain.CurrentDomain.SetupInformation);
            try
            {
                using (var recorder = new RecorderStandIn(FreePort()))
                {
                    // Pass derives from MarshalByRefObject, so CreateInstanceAndUnwrap returns a
                    // proxy and Run executes in the other domain.
                    var pass = (Pass)domain.CreateInstanceAndUnwrap(typeof(Pass).Assembly.FullName, typeof(Pass).FullName);
                    string[] result = pass.Run("OnCore", recorder.BaseUrl + "oncore");

                    // Submissions are keyed by path plus the transaction ID the service set on the
                    // package, so a hit shows that the same ID was sent and kept.
                    Assert.True(recorder.Submissions.ContainsKey("oncore/" + result[0]), "no submission under transaction " + result[0]);
                    Assert.Contains("PACKAGE", recorder.Submissions["oncore/" + result[0]]);
                    Assert.Equal("AwaitingValidation", result[1]);
                    Assert.Equal("True", result[2]);
                }
            }
            finally
            {
                // Unloading in finally removes the domain even when an assertion fails.
                AppDomain.Unload(domain);
            }
        }

        [Fact]
        public void A_submit_outcome_is_committed_when_no_package_is_in_submitted_state()
        {
            var domain = AppDomain.CreateDomain("eRecordPass", null, AppDomain.CurrentDomain.SetupInformation);
            try
            {
                using (var recorder = new RecorderStandIn(FreePort()))
                {
                    var pass = (Pass)domain.CreateInstanceAndUnwrap(typeof(Pass).Assembly.FullName, typeof(Pass).FullName);
                    string[] result = pass.Run("OnCore", recorder.BaseUrl + "oncore");

                    Assert.Equal("AwaitingValidation", result[1]);
                    Assert.Equal("True", result[3]);
                }
            }
            finally
            {
                AppDomain.Unload(domain);
            }
        }
    }
}
