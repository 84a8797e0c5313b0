/*
 * Declares cErecord repository operations: listing recordings by whether they were submitted,
 * loading one package by id, and adding or removing a docket entry tied to a recording.
 */
namespace Benchmark.Domain.MainModule.Recording
{
    using System.Linq;
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;

    public interface IeRecordRepository : IRepository<cErecord>
    {
        IQueryable<cErecord> GetUnsubmittedRecordings();

        IQueryable<cErecord> GetSubmittedRecordings();

        cErecord GetPackage(int id);

        int CreateNewDocketEntryForRecording(int eRecordId, int pageCount);

        void DeleteNewDocketEntryForRecording(int eRecordId, int caseDocketId);
    }
}
