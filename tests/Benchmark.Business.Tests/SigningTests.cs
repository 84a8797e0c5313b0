/*
 * Tests signing through Package, and fetching a signature through DocumentTemplateWordHelper, with
 * fake providers that record each call. In the first test the package store accepts the signature
 * only for document 5, so the status update must be made for 5 alone. The second test checks that
 * a user with empty signature access gets null and that no signature lookup is made.
 */
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Signing the documents of a judge's package (Package.SignMultipleDocument): the signature is stored for each
    /// document, and only a document whose signature was stored is marked signed, by the signing user.
    /// </summary>
    public class SigningTests
    {
        [Fact]
        public void OnlyDocumentsWhoseSignatureIsStoredAreMarkedSigned()
        {
            // Every setting reads as an empty string.
            var store = new FakeProvider<ISettings>().Answer("GetSettingValue", a => "");
            var settings = new Settings(new ConnectionInfo(), new User(), new List<ISettings> { store.Provider }, new List<ILog>(), new List<ICourtType>(), null, new MemoryCache());
            // SetSignData returns true only for document 5, so document 6 stands for a signature
            // that failed to store.
            var packages = new FakeProvider<IPackage>()
                .Answer("SetSignData", a => (int)a[0] == 5)
                .Answer("SetPackageDocumentStatus", a => true);
            var user = new User { PartyId = 17, DisplayName = "JUDGE ANNE" };
            var service = new Package(new ConnectionInfo(), user, new List<IPackage> { packages.Provider }, null, null, null, new List<ILog>(), null, null,
                null, null, null, null, settings, null, null);

            // Package 1, documents 5 and 6, the value 2 and the signature data. The value 2 is
            // passed through to SetSignData.
            string message = service.SignMultipleDocument(1, new[] { 5, 6 }, 2, "signature-data", "");

            // The message carries the signing user's display name. What follows the dash is not
            // checked.
            Assert.StartsWith("Signed By: JUDGE ANNE - ", message);
            var signed = packages.Calls.Where(c => c.Key == "SetSignData").Select(c => c.Value).ToList();
            Assert.Equal(new object[] { 5, 2, "signature-data", 17 }, signed[0]);
            // Document 6 was still sent to SetSignData; only its status update is skipped.
            Assert.Equal(6, signed[1][0]);
            var status = packages.Calls.Single(c => c.Key == "SetPackageDocumentStatus").Value;
            // The single status call carries package 1, document 5 and the user's party 17.
            Assert.Equal(new object[] { 1, 5, 17 }, status);
        }

        [Fact]
        public void UnresizedSignatureOfAPartyTheUserMayNotSignForIsNotFetched()
        {
            var signatures = new FakeProvider<IInCourt>().Answer("GetSignatureForPartyId", a => null);
            // An empty DocumentTemplateAccesses gives the user access to no party's signature,
            // including party 99.
            var user = new User { PartyId = 17, SignatureAccess = new DocumentTemplateAccesses() };
            var inCourt = new InCourt(new ConnectionInfo(), user, null, null, new List<ILog>(), new List<IInCourt> { signatures.Provider }, null, null, null, null, null, null, null, null, null);

            // Without access to party 99, the helper returns null.
            Assert.Null(new DocumentTemplateWordHelper(new ConnectionInfo(), user, new List<ILog>(), inCourt, null, null, null).GetCurrentUserSignaturePNGBytes(99, "2026 CF 000123", true));
            // No call at all shows the access check comes before the signature lookup.
            Assert.Empty(signatures.Calls);
        }
    }
}
