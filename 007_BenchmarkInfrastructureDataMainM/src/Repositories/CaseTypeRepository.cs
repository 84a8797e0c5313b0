/*
 * Exposes case types as a whole, by identifier, by court type, and through an assignment call on
 * the main-module context. Each method obtains that context by casting the unit of work and throws
 * InvalidOperationException if the cast fails. All and GetCaseTypesByCourtTypeID hand back
 * deferred queries, while ItemById runs its query at once.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.CaseTypes;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System.Globalization;
using Benchmark.Infrastructure.Data.MainModule.Resources;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CaseTypeRepository : Repository<cCaseType>, ICaseTypeRepository
    {
        public CaseTypeRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }

        #region ICaseTypeRepository Members

        public IQueryable<cCaseType> All()
        {
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
                return context.CaseTypes;
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                   Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public cCaseType ItemById(int id)
        {
            // Non-positive identifiers are refused. SingleOrDefault then returns null when the
            // type is missing and throws if the identifier repeats.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            
            if (context != null)
            {
 
                return context.CaseTypes.Where(ct => ct.CaseTypeID == id).SingleOrDefault();
            }
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                   Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public IQueryable<cCaseType> GetCaseTypesByCourtTypeID(int id)
        {
            // The court type identifier must be positive, and the returned query lists every case
            // type whose CourtTypeID equals it.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }

            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
                return context.CaseTypes.Where(ct => ct.CourtTypeID == id);
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }


        /// <summary>
        /// Picks a case type for a court type and county branch by calling Jail_AssignCaseType on
        /// the context, taking the first returned row and unwrapping its nullable value. Extra rows
        /// are ignored, and neither argument is range-checked.
        /// </summary>
        public int AssignCaseType(int courtTypeID, int countyBranchID)
        {
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
                return context.Jail_AssignCaseType(courtTypeID, countyBranchID).FirstOrDefault().Value;
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }
        #endregion

    }
}
