/*
 * Finds one bond status through the main-module unit of work using a trimmed, case-insensitive
 * text match; the constructor only passes its dependencies to the base repository.
 */
using Benchmark.Domain.MainModule.BondStatuses;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System;
using System.Globalization;
using System.Linq;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class BondStatusRepository : Repository<cBondStatus>, IBondStatusRepository
    {
        public BondStatusRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }

        public cBondStatus ItemByBondStatus (string bondStatus)
        {
            // Null, empty and whitespace-only input all throw ArgumentNullException.
            if(string.IsNullOrWhiteSpace(bondStatus))
            {
                throw new ArgumentNullException("bondStatus");
            }

            var gtsPrincipalUnitOfWork = UnitOfWork as IMainModuleUnitOfWork;

            if(gtsPrincipalUnitOfWork != null)
            {
                // For example, " Active " matches a stored "ACTIVE"; the result is null when
                // nothing matches, and the first hit among duplicates.
                return gtsPrincipalUnitOfWork
                    .BondStatuses
                    .FirstOrDefault(x => x.BondStatus.Trim().ToLower() == bondStatus.Trim().ToLower());
            }

            // Reached only when the base's unit of work is not the main-module type; the message
            // names this class.
            throw new InvalidOperationException(
                string.Format(
                    CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext,
                    GetType().Name));
        }
    }
}
