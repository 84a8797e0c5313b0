namespace FENRIZA.Domain.Core
{
    /// <summary>
    /// Repository of one aggregate root. Used by the 004 contracts and the 002 services.
    /// </summary>
    public interface IRepository<TEntity> where TEntity : class
    {
        /// <summary>The unit of work the repository saves through.</summary>
        IUnitOfWork UnitOfWork { get; }

        /// <summary>Adds a new item; it is inserted on the next commit.</summary>
        void Add(TEntity item);

        /// <summary>Marks an item as changed; it is updated on the next commit.</summary>
        void Modify(TEntity item);

        /// <summary>Marks an item for deletion; it is deleted on the next commit.</summary>
        void Remove(TEntity item);
    }
}
