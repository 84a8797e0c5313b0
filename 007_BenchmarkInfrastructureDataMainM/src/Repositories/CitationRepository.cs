/*
 * Finds a single citation by its number through the main module unit of work, and throws
 * InvalidOperationException with a formatted message when the unit of work is not an
 * IMainModuleUnitOfWork.
 */
using System;
using System.Globalization;
using System.Linq;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Citations;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using m = Benchmark.Infrastructure.Data.MainModule.Resources.Messages;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CitationRepository : Repository<cCitation>, ICitationRepository
    {
        public CitationRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager)
        {
        }

        /// <summary>
        /// Trims both sides but, unlike the bond lookups, does not lowercase them. Returns null
        /// when no citation matches, and whichever row comes first if several do.
        /// </summary>
        public cCitation GetCitationByCitationNumber(string citationNumber)
        {
            var activeContext = UnitOfWork as IMainModuleUnitOfWork;
            if(activeContext != null)
            {
                return activeContext.Citations.FirstOrDefault(x => citationNumber.Trim() == x.CitationNumber.Trim());
            }

            throw new InvalidOperationException(String.Format(CultureInfo.InvariantCulture, m.exception_InvalidStoreContext, GetType().Name));
        }
    }
}
