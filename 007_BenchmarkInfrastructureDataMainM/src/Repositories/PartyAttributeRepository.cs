/*
 * Repository for cPartyAttribute that adds no members; its data access comes from the generic
 * Repository base built on the main-module unit of work.
 */
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Parties;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
	public class PartyAttributeRepository : Repository<cPartyAttribute>, IPartyAttributeRepository
	{
		public PartyAttributeRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base (unitOfWork, traceManager) { }
	}
}
