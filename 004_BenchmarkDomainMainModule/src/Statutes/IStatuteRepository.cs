/// <summary>
/// Defines the contracts used by the Statute Repository
/// </summary>
namespace Benchmark.Domain.MainModule.Statutes
{
    using System.Collections.Generic;
    using System.Linq;
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;

    /// <summary>
    /// Defines the functionality for the cStatute Repository.
    /// </summary>
    public interface IStatuteRepository : IRepository<cStatute>
    {
        /// <summary>
        /// Gets a statute given an id, includes Class child elements and returns it if found
        /// </summary>
        /// <param name="specification">The specification to use to query.</param>
        /// <returns>
        /// A statute that corresponds to the id
        /// </returns>
        cStatute GetByStatuteId(StatuteIdSpecification specification);

        /// <summary>
        /// Gets the current statute by the given agency statute code. If the given agency statute code 
        /// is unavailable or non-existent in the database, a null reference is returned.
        /// </summary>
        /// <param name="agencyStatuteCode">Agency statute code to be used for filtering statutes.</param>
        /// <param name="agencyID">The agency that the statute is attached to</param>
        /// <param name="userDefinedCode">The user defined Code for the statute</param>
        /// <returns>A cStatute object with the provided agency statute code</returns>
        cStatute GetAgencyStatute(int agencyID, string agencyStatuteCode, string userDefinedCode);

        /// <summary>
        /// Gets the statutes that match the specified statute number specification.
        /// </summary>
        /// <param name="specification">The specification.</param>
        /// <returns>Statutes returned by the specification</returns>
        IQueryable<cStatute> GetByStatuteNumber(StatuteNumberSpecification specification);

        /// <summary>
        /// Gets the statutes that satisfy any statute specification (chapter and section,
        /// ordinance number, ...).
        /// </summary>
        IQueryable<cStatute> GetBySpecification(FENRIZA.Domain.Core.Specification.ISpecification<cStatute> specification);

		/// <summary>
		/// Returns a sorted enumerable containing the merits sorted by customized rankings defined by business rules.
		/// </summary>
		/// <param name="statIDs">List of IDs of cStatute objects to be sorted.</param>
		/// <returns>Sorted enumerable of cStatute objects representing the merits.</returns>
		IEnumerable<cStatute> RankStatutesByLevelThenDegree(IEnumerable<int> statIDs);
    }
}
