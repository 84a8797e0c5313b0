/*
 * Looks up auto task field rows by table name on top of the generic cAutoTaskField repository.
 * ByTableName rejects blank names, casts the unit of work to the main-module context and returns a
 * deferred, filtered query over AutoTaskFields. Unlike the docket lookup, it loads no related
 * data.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.AutoTaskFields;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System.Globalization;
using Benchmark.Infrastructure.Data.MainModule.Resources;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class AutoTaskFieldRepository : Repository<cAutoTaskField>, IAutoTaskFieldRepository
    {
        public AutoTaskFieldRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }
        #region IAutoTaskFieldRepository Members

        public IQueryable<cAutoTaskField> ByTableName(string tableName)
        {
            if (string.IsNullOrEmpty(tableName) || string.IsNullOrWhiteSpace(tableName))
            {
                throw new ArgumentNullException("tableName");
            }

            var context = this.UnitOfWork as IMainModuleUnitOfWork;

            // The comparison upper-cases the stored name and the trimmed argument, so ' Orders'
            // matches 'ORDERS'. Nothing runs until the caller enumerates the result.
            if (context != null)
                return context.AutoTaskFields.Where(a => a.FieldTableName.ToUpper() == tableName.Trim().ToUpper());
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                   Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion
    }
}
