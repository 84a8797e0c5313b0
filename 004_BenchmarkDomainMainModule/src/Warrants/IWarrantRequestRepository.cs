namespace Benchmark.Domain.MainModule.Warrants
{
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;

    /// <summary>
    /// Defines a repository for warrant requests.
    /// </summary>
    public interface IWarrantRequestRepository : IRepository<cWarrantRequest>
    {
        /// <summary>
        /// Gets a  warrant request by its identifier.
        /// </summary>
        /// <param name="id">The identifier of the warrant request to get.</param>
        cWarrantRequest GetWarrantRequestById(int id);
    }
}
