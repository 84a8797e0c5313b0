using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule.CourtEvents;
using Benchmark.Domain.MainModule.CourtTypeDivisions;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    /// <summary>
    /// Lists divisions through queries on the main-module unit of work.
    /// </summary>
    public class CourtTypeDivisionRepository : Repository<cCourtTypeDivision>, ICourtTypeDivisionRepository
    {
        public CourtTypeDivisionRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        {
        }

        /// <summary>
        /// Gets the court type divisions by a court type and county branch.
        /// </summary>
        /// <param name="courtTypeId">The court type id.</param>
        /// <param name="countyBranchId">The county branch id.</param>
        /// <returns></returns>
        /// <exception cref="System.InvalidOperationException"></exception>
        public IQueryable<cCourtTypeDivision> ByCourtTypeAndCountyBranchId(int courtTypeId,
            int countyBranchId)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // AsQueryable only wraps the unit-of-work result, so later filters run against
                // that result.
                return uow.CourtTypeDivisionsByCourtTypeCountyBranchId(courtTypeId, countyBranchId).AsQueryable(); 
            }

            // Thrown when the unit of work lacks the main-module queries. The message names this
            // repository's type.
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                       Infrastructure.Data.MainModule.Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// Gets the court type divisions by case type and county branch.
        /// </summary>
        /// <param name="caseTypeId">The case type id.</param>
        /// <param name="countyBranchId">The county branch id.</param>
        /// <returns></returns>
        public IQueryable<cCourtTypeDivision> ByCaseTypeAndCountyBranchId(int caseTypeId,
            int countyBranchId)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // Like the court type lookup, but keyed by case type in the same county branch.
                return uow.CourtTypeDivisionsByCaseTypeCountyBranchId(caseTypeId, countyBranchId).AsQueryable();
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                       Infrastructure.Data.MainModule.Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }
    }
}
