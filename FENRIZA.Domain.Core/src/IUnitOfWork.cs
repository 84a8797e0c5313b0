namespace FENRIZA.Domain.Core
{
    /// <summary>
    /// A unit of work: the changes made through its repositories are saved together.
    /// Used by the 002 services and implemented by 007 BenchmarkMainModuleUnitOfWork.
    /// </summary>
    public interface IUnitOfWork
    {
        /// <summary>Saves every pending change and refreshes the tracked items.</summary>
        void CommitAndRefreshChanges();

        /// <summary>Saves every pending change.</summary>
        void Commit();

        /// <summary>Throws away the pending changes, taking the stored values again.</summary>
        void RollbackChanges();
    }
}
