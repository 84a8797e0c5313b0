/*
 * Looks up docket code rows in the main module store, by numeric id or by code text. Each method
 * casts the inherited UnitOfWork to IMainModuleUnitOfWork and queries its DocketCodes set. If that
 * cast fails, the exception_InvalidStoreContext resource message is formatted with the concrete
 * type name and thrown as InvalidOperationException. The two code lookups never reach the store
 * for a null or empty code: they return 0 or null straight away.
 */
#region

using System;
using System.Data.Entity.Core.Objects;
using System.Globalization;
using System.Linq;
using System.Linq.Expressions;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.CourtDocketCodes;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Domain.Core;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

#endregion

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    /// <summary>
    /// For Benchmark.Domain.MainModule.Repositories ICourtDocketCodeRepository implmentation
    /// </summary>
    public class CourtDocketCodeRepository :
        Repository<cDocketCode>, ICourtDocketCodeRepository, IGlobalDocketCode
    {
        #region Constructors

        /// <summary>
        /// New instance with the specified <paramref name="unitOfWork" />.
        /// </summary>
        /// <remarks>
        /// Should only be called from within derived class constructors
        /// </remarks>
        /// <param name="unitOfWork">
        /// The unit of work that gives the repository the context for
        /// database access.
        /// </param>
        /// <param name="traceManager">
        /// The entLib wrapped tracing manager.
        /// </param>
        /// <exception cref="ArgumentNullException">
        /// Thrown if <paramref name="unitOfWork" /> is null.
        /// </exception>
        /// <exception cref="ArgumentException">
        /// Thrown if <paramref name="unitOfWork" /> does not
        /// implement <see cref="IMainModuleUnitOfWork" />.
        /// </exception>
        public CourtDocketCodeRepository(
            IMainModuleUnitOfWork unitOfWork,
            ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        {
        }

        #endregion

        #region Properties
        #endregion

        #region Methods

        /// <summary>
        /// Returns the one docket code whose DocketCodeID equals id, or null when none matches.
        /// SingleOrDefault throws if more than one row shares the id.
        /// </summary>
        public cDocketCode ItemById( int id )
        {
            // Ids of zero or below are rejected before any query, so callers get an
            // ArgumentException instead of a null result.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                return uow.DocketCodes.Where(x => x.DocketCodeID == id).SingleOrDefault();
            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);
        }

        public int GetCourtDocketCodeIdForCode( string docketCode )
        {
            int? id = 0;

            if (!string.IsNullOrEmpty(docketCode))
            {
                var uow = UnitOfWork as IMainModuleUnitOfWork;

                if (uow != null)
                {
                    // Only the id column is projected. A code with no matching row yields 0, the
                    // default int, and a code that matches several rows makes SingleOrDefault
                    // throw.
                    return uow.DocketCodes.Where(cd => cd.DocketCode == docketCode).Select(cd => cd.DocketCodeID).
                        SingleOrDefault();

                }

                else
                {
                    string error = string.Format(
                        CultureInfo.InvariantCulture,
                        Messages.exception_InvalidStoreContext,
                        GetType().Name);

                    throw new InvalidOperationException(error);
                }
            }

            // Reached only for a null or empty code, which gives 0, the same value an unknown code
            // returns.
            return id.GetValueOrDefault();
        }

        public cDocketCode GetCourtDocketCodeByCode(string docketCode)
        {
            cDocketCode code = null;

            if (!string.IsNullOrEmpty(docketCode))
            {
                var uow = UnitOfWork as IMainModuleUnitOfWork;

                if (uow != null)
                {
                    // The query matches the code as passed, with none of the trimming or
                    // lowercasing that ItemByCourtTypeCode applies. It returns null when nothing
                    // matches and throws when several rows match.
                    return uow.DocketCodes.Where(cd => cd.DocketCode == docketCode).SingleOrDefault();

                }

                else
                {
                    string error = string.Format(
                        CultureInfo.InvariantCulture,
                        Messages.exception_InvalidStoreContext,
                        GetType().Name);

                    throw new InvalidOperationException(error);
                }
            }

            // A null or empty code returns null without any query.
            return code;
        }
        #endregion
    }
}
