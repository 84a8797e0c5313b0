/*
 * Looks up single prosecutor final action records by code or by description through the main
 * module unit of work. Both methods compare trimmed, lower-cased text, take the first match, and
 * differ only in the field they compare. They throw InvalidOperationException when UnitOfWork is
 * not an IMainModuleUnitOfWork and NullReferenceException when nothing matches, so callers never
 * receive null.
 */
using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule.ProsecutorFinalActions;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Domain.Core;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    ///<summary>
    /// IRepository implementation for cProsecutorFinalAction entities
    ///</summary>
    public class ProsecutorFinalActionRepository : Repository<cProsecutorFinalAction>,  IProsecutorFinalActionRepository
    {
        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="ProsecutorFinalActionRepository"/> class.
        /// </summary>
        /// <param name="unitOfWork">The unit of work.</param>
        /// <param name="traceManager">The trace manager.</param>
        public ProsecutorFinalActionRepository(Benchmark.Infrastructure.Data.MainModule.UnitOfWork.IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        {
        }

        #endregion

        /// <summary>
        /// Gets the cProsecutorFinalAction for the Prosecutor Code
        /// </summary>
        /// <param name="code"></param>
        /// <returns>cProsecutorFinalAction</returns>
        public cProsecutorFinalAction GetByProsecutorCode(string code)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            // pfa stays null until the query runs; the null check below turns a missing record
            // into an exception.
            cProsecutorFinalAction pfa = null;
            if (uow != null)
            {
                // Both sides are trimmed and lower-cased, so " ab " in the store matches "AB";
                // FirstOrDefault picks one row if several codes compare equal.
                pfa = uow.ProsecutorFinalActions.Where(l => l.ProsecutorCode.Trim().ToLower() == code.Trim().ToLower()).FirstOrDefault();
            }
            else
            {
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                                 Resources.Messages.exception_InvalidStoreContext, GetType().Name));
            }

            if (pfa !=null)
            {
                return pfa;
            }

            // Reached only when no row matched; the message reuses the store-context text
            // formatted with this repository's type name.
            throw new NullReferenceException(string.Format(CultureInfo.InvariantCulture,
                                                                 Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// Description of the Prosecutor Final Action. (For Delimited Imports)
        /// </summary>
        /// <param name="description"></param>
        /// <returns>cProsecutorFinalAction</returns>
        public cProsecutorFinalAction GetByDescription(string description)
        {
            var uow = UnitOfWork as IMainModuleUnitOfWork;
            cProsecutorFinalAction pfa = null;
            if (uow != null)
            {
                // Matches on Description with the same trim and lower-case rule as the code
                // lookup, so imported text with different casing or surrounding spaces still finds
                // the record.
                pfa = uow.ProsecutorFinalActions.Where(l => l.Description.Trim().ToLower() == description.Trim().ToLower()).FirstOrDefault();
            }
            else
            {
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                                                                 Resources.Messages.exception_InvalidStoreContext, GetType().Name));
            }

            if (pfa != null)
            {
                return pfa;
            }

            // As in GetByProsecutorCode, an unmatched description ends in NullReferenceException
            // rather than a null return.
            throw new NullReferenceException(string.Format(CultureInfo.InvariantCulture,
                                                                 Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }
    }
}
