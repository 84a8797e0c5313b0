/*
 * Looks up the auto docket field rows that belong to a given table name, on top of the generic
 * cAutoDocketField repository. ByTableName checks the name and obtains the main-module context
 * from the unit of work handed to the constructor. It then returns a deferred query over
 * AutoDocketFields, with each row's DocketCode loaded alongside.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.Dockets;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System.Globalization;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using FENRIZA.Infrastructure.Data.Core.Extensions;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class AutoDocketFieldRepository : Repository<cAutoDocketField>, IAutoDocketFieldRepository
    {
        public AutoDocketFieldRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }

        #region IAutoDocketFieldRepository Members

        public IQueryable<cAutoDocketField> ByTableName(string tableName)
        {
            if (string.IsNullOrEmpty(tableName) || string.IsNullOrWhiteSpace(tableName))
            {
                throw new ArgumentNullException("tableName");
            }

            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            // Stored names are upper-cased and the argument is trimmed and upper-cased, so '
            // claims ' matches 'CLAIMS'. A unit of work of another type makes the cast yield null
            // and falls to the else branch.
            if (context != null)
                return context.AutoDocketFields.Include(x => x.DocketCode).Where(a => a.FieldTableName.ToUpper() == tableName.Trim().ToUpper()).Select(a => a);
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion
    }
}
