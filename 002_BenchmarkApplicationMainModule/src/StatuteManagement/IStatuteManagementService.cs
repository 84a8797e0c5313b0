/*
 * Declares statute lookups. An agency-specific statute resolves to one match, while lookups by
 * number, chapter and section, or ordinance return queries that may hold several matches.
 */
using Benchmark.Domain.MainModule.Entities;
using System.Linq;

namespace Benchmark.Application.MainModule.StatuteManagement
{
    public interface IStatuteManagementService
    {
        cStatute GetAgencyStatute(string statuteNumber, string agencyStatuteCode, int partyId);

        IQueryable<cStatute> GetByStatuteNumber(string statuteNumber);

        IQueryable<cStatute> GetByChapterSectionSubSection(string chapter, string section, string subsection);

        IQueryable<cStatute> GetByOrdinanceNumber(string ordinanceNumber);
    }
}
