/*
 * Declares a recording-system document client. It has a readiness flag, a settable endpoint URL
 * and legal-description prefix option, submit and retrieve of an e-record item, and an endorsement
 * built from a package and XML.
 */
using System.Web.Services;

namespace Benchmark.Application.MainModule.eRecordManagement
{
    public interface IRecordDocument
    {
        bool Ready { get; }

        string EndPointUrl { get; set; }

        bool PrefixLegalDescription { get; set; }

        bool Submit(Domain.MainModule.Entities.cErecord item);

        bool Retrieve(Domain.MainModule.Entities.cErecord item);

        void CreateEndorsement(object package, string xml);

        Domain.MainModule.Entities.External.Recording.RecordingEndorsement Endorsement { get; set; }
    }
}
