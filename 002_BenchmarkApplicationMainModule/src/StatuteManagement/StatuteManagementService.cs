/*
 * Looks up statutes through the statute repository, either by agency code for a given party or by
 * statute number, chapter/section/subsection or ordinance number, each expressed as a
 * specification object.
 */
using System;
using System.Linq;
using Benchmark.Application.Logging;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Statutes;

namespace Benchmark.Application.MainModule.StatuteManagement
{
    public class StatuteManagementService : IStatuteManagementService
    {
        private IStatuteRepository _statuteRepository;

        public StatuteManagementService(IStatuteRepository statuteRepository)
        {
            if (statuteRepository == null)
                throw new ArgumentNullException(nameof(statuteRepository));

            _statuteRepository = statuteRepository;
        }

        /// <summary>
        /// Tries the party's agency-specific statute first. If there is none, it falls back to a
        /// plain statute-number match, but only when exactly one statute matches; zero or several
        /// matches return null.
        /// </summary>
        public cStatute GetAgencyStatute(string statuteNumber, string agencyStatuteCode, int partyId)
        {
            if (String.IsNullOrEmpty(agencyStatuteCode) || String.IsNullOrWhiteSpace(agencyStatuteCode))
                throw new ArgumentNullException(nameof(agencyStatuteCode));

            // A partyId of 0 is rejected, while statuteNumber is not checked and goes straight to
            // both lookups.
            if (partyId == 0)
                throw new ArgumentNullException(nameof(partyId));

            cStatute statute = _statuteRepository.GetAgencyStatute(partyId, agencyStatuteCode, statuteNumber);
            if (statute == null)
            {
                StatuteNumberSpecification statuteNumberSpec = new StatuteNumberSpecification(statuteNumber);
                var statuteQuery = _statuteRepository.GetByStatuteNumber(statuteNumberSpec);
                if (statuteQuery.Count() == 1)
                    statute = statuteQuery.First();
            }
            return statute;
        }

        /// <summary>
        /// The three finder methods differ only in which specification they build from their
        /// arguments and hand to the repository.
        /// </summary>
        public IQueryable<cStatute> GetByStatuteNumber(string statuteNumber)
        {
            return _statuteRepository.GetByStatuteNumber(new StatuteNumberSpecification(statuteNumber));
        }

        public IQueryable<cStatute> GetByChapterSectionSubSection(string chapter, string section, string subsection)
        {
            return _statuteRepository.GetBySpecification(new StatuteChapterSectionSpecification(chapter, section, subsection));
        }

        public IQueryable<cStatute> GetByOrdinanceNumber(string ordinanceNumber)
        {
            return _statuteRepository.GetBySpecification(new StatuteOrdinanceNumberSpecification(ordinanceNumber));
        }
	}
}
