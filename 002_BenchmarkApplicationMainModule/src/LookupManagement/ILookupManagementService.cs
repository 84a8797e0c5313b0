/*
 * Declares lookups of code values by code and group, by group and description, and of prosecutor
 * final actions and county branches.
 */
using Benchmark.Domain.MainModule.Entities;
using System.Linq;
namespace Benchmark.Application.MainModule.LookupManagement
{
    public interface ILookupManagementService
    {
        cLookup GetByCode(string code, string lookupGroup);

        cLookup ByCode(string code, string lookupGroup);

        string GetDescriptionForCode(string code, string lookupGroup);

        cProsecutorFinalAction GetByProsecutorCode(string code);

        cCountyBranch GetByCountyBranchCode(string branchCode);

        /// <summary>
        /// Returns a query, so callers can filter or page the branches further before it is run.
        /// </summary>
        IQueryable<cCountyBranch> GetAllCountyBranches();

        cLookup GetByGroupAndDescription(string lookupGroup, string description);
    }
}
