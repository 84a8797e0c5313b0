#region

using System;
using System.Data.Entity.Core.Objects;
using System.Globalization;
using System.Linq;
using System.Linq.Expressions;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Divisions;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using FENRIZA.Infrastructure.Data.Core.Extensions;

#endregion

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    /// <summary>
    /// For Benchmark.Domain.MainModule.Repositories IDivisionRepository implmentation
    /// </summary>
    public class DivisionRepository :
        Repository<cDivision>, IDivisionRepository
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
        public DivisionRepository(
            IMainModuleUnitOfWork unitOfWork,
            ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        {
        }

        #endregion

        #region Properties
        #endregion

        #region Methods

        public cDivision ItemById( int divisonId )
        {
            // Identity keys start at 1; zero or a negative id is rejected before querying.
            if (divisonId <= 0)
            {
                throw new ArgumentException("divisonId");
            }

            var uow = UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // DivisionJudges is loaded eagerly in the same query, so the returned division
                // carries its judges without further database trips.
                return uow.Divisions.Include(d => d.DivisionJudges).Where(d => d.DivisionID == divisonId).SingleOrDefault();
            }

            string error = string.Format(
                CultureInfo.InvariantCulture,
                Messages.exception_InvalidStoreContext,
                GetType().Name);

            throw new InvalidOperationException(error);
        }
        #endregion

    }
}
