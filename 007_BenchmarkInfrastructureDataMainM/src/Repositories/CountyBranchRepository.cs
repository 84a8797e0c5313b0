/*
 * Finds county branches by code or identifier, lists them all, and asks the main-module context to
 * assign a branch from a court type and arrest location. Every method first casts the unit of work
 * to that context and throws InvalidOperationException when the cast fails, so no query is built
 * without it.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.CountyBranches;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System.Globalization;
using Benchmark.Infrastructure.Data.MainModule.Resources;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CountyBranchRepository : Repository<cCountyBranch>, ICountyBranchRepository
    {
        public CountyBranchRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }

        #region ICountyBranchRepository Members

        public cCountyBranch GetByCountyBranchCode(string branchCode)
        {
            if (string.IsNullOrEmpty(branchCode) || string.IsNullOrWhiteSpace(branchCode))
            {
                throw new ArgumentNullException("branchCode");
            }
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            // The stored code is trimmed and upper-cased while the argument is only upper-cased,
            // so 'ab' matches a stored ' AB ' but ' ab' does not. FirstOrDefault takes the first
            // match if codes repeat.
            if (context != null)
                return context.CountyBranches.Where(l => l.CountyBranchCode.Trim().ToUpper() == branchCode.ToUpper()).FirstOrDefault();
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                   Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// There is no range check: a missing identifier gives null, and a duplicated one makes
        /// SingleOrDefault throw.
        /// </summary>
        public cCountyBranch GetCountyBranchByID(int countyBranchID)
        {
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
                return context.CountyBranches.Where(l => l.CountyBranchID == countyBranchID).SingleOrDefault();
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                   Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// Returns the whole set as a query, unfiltered and not yet executed.
        /// </summary>
        public IQueryable<cCountyBranch> GetAllCountyBranches()
        {
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
                return context.CountyBranches;
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                   Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// Calls Jail_AssignCountyBranch on the context and unwraps the nullable value of its
        /// single row. SingleOrDefault throws if the call returns more than one row.
        /// </summary>
        public int AssignCountyBranch(int courtTypeID, string arrestLocation)
        {
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
                return context.Jail_AssignCountyBranch(courtTypeID, arrestLocation).SingleOrDefault().Value;
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                   Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion
    }
}
