/*
 * Repository for cEndorsement that adds one read, finding an enabled endorsement by its code in
 * the main-module unit of work's Endorsements set.
 */
using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Endorsements;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Domain.Core;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class EndorsementRepository : Repository<cEndorsement>, IEndorsementRepository
	{
		public EndorsementRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base (unitOfWork, traceManager) { }

		public cEndorsement GetByCode (string code)
		{
			var store = this.UnitOfWork as IMainModuleUnitOfWork;

			if (null != store)
			{
				// Only rows whose nullable Enabled flag holds true are considered, so a null
				// Enabled counts as disabled; SingleOrDefault returns null when no enabled row has
				// the code and throws when more than one does.
				return store.Endorsements.Where (x => x.Enabled.HasValue && x.Enabled.Value == true && x.Code == code).SingleOrDefault ();
			}

			// Reached only when UnitOfWork is not an IMainModuleUnitOfWork; the message is
			// formatted with the concrete repository type's name.
			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}
	}
}
