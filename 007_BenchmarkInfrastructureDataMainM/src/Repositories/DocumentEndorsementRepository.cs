/*
 * Repository for cDocumentEndorsement entities that adds no members of its own; all data access
 * comes from the generic Repository base, built over the main-module unit of work and trace
 * manager.
 */
using Benchmark.Domain.MainModule.DocumentEndorsements;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
	public class DocumentEndorsementRepository : Repository<cDocumentEndorsement>, IDocumentEndorsementRepository
	{
		public DocumentEndorsementRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base (unitOfWork, traceManager) { }
	}
}
