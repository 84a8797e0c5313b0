/*
 * Fetches one warrant request by its ID through the base repository's unit of work, and throws
 * InvalidOperationException when that unit of work is not an IMainModuleUnitOfWork.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Domain.MainModule.Warrants;
    using Benchmark.Infrastructure.Data.MainModule.Resources;
    using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
    using FENRIZA.Infrastructure.CrossCutting.Logging;
    using FENRIZA.Infrastructure.Data.Core;
    using System;
    using System.Globalization;
    using System.Linq;

    public class WarrantRequestRepository : Repository<cWarrantRequest>, IWarrantRequestRepository
    {
        public WarrantRequestRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager) { }
        public cWarrantRequest GetWarrantRequestById(int id)
        {
            var store = UnitOfWork as IMainModuleUnitOfWork;
            if (store != null)
            {
                // Null when no request has this ID; InvalidOperationException when more than one
                // does.
                return store.WarrantRequests.Where(wr => wr.WarrantRequestID == id).SingleOrDefault();
            }

            // The message carries this repository's type name and is formatted with the invariant
            // culture.
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }
    }
}
