/*
 * Contract for the court-type lookups, returning the court types and their presentations.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface ICourtType : IDAL
	{
		CourtCaseCourtTypes GetCourtTypes();
		CourtTypePresentations GetPresentations();
	}
}
