namespace Benchmark.Domain.MainModule.Warrants
{
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;
    using System.Linq;
    
    /// <summary>
    /// Defines a repository for warrants.
    /// </summary>
    public interface IWarrantRepository : IRepository<Warrant>
    {
        /// <summary>
        /// Gets unexecuted warrants, with batchSize limiting how many come back in one call.
        /// </summary>
        IQueryable<Warrant> UnexecutedWarrants(int batchSize);

        /// <summary>
        /// Gets recalled or cancelled warrants, with batchSize limiting each call.
        /// </summary>
        IQueryable<Warrant> RecalledOrCancelledWarrants(int batchSize);

        /// <summary>
        /// Gets a warrant by its identifier.
        /// </summary>
        /// <param name="id">The warrant identifier.</param>
        /// <returns>The warrant with the given identifier, or <see langword="null"/> if none exists.</returns>
        Warrant GetWarrantByID(int id);

        /// <summary>
        /// Gets a warrant by its warrant number.
        /// </summary>
        /// <param name="warrantNumber">The warrant number.</param>
        /// <returns>The warrant with the given warrant number, or <see langword="null"/> if none exists.</returns>
        Warrant GetWarrantByNumber(string warrantNumber);

        /// <summary>
        /// Gets documents for a case process action; docketCode defaults to null, so callers may
        /// omit it.
        /// </summary>
        IQueryable<WarrantDocument> GetWarrantDocument(int caseProcessActionId, string docketCode = null);

        /// <summary>
        /// Gets a process action type by identifier.
        /// </summary>
        cProcessActionType GetProcessActionTypeByID(int id);
        /// <summary>
        /// Gets a process action type by code.
        /// </summary>
        cProcessActionType GetProcessActionTypeByCode(string code);

        /// <summary>
        /// Gets the link between a court type and a process action type by both identifiers.
        /// </summary>
        cCourtTypeProcessActionType GetCourtTypeProcessActionTypeByCourtTypeIdProcessActionTypeId(int courtTypeId, int processActionTypeId);

        /// <summary>
        /// Gets the active process actions for the case with the given identifier.
        /// </summary>
        IQueryable<cCaseProcessAction> GetActiveProcessActionsByCaseID(int id);
    }
}
