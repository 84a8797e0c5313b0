using System.Collections.Generic;
using System.Data.Entity.Core.Objects;
using FENRIZA.Domain.Core;
using FENRIZA.Domain.Core.Entities;

namespace FENRIZA.Infrastructure.Data.Core
{
    /// <summary>
    /// A unit of work over an object context: it hands out object sets, applies the changes of
    /// self-tracking entities and runs store SQL. Implemented by 007 BenchmarkMainModuleUnitOfWork
    /// and 008 FakeMainModuleUnitOfWork.
    /// </summary>
    public interface IQueryableUnitOfWork : IUnitOfWork
    {
        IObjectSet<TEntity> CreateSet<TEntity>() where TEntity : class, IObjectWithChangeTracker;

        void RegisterChanges<TEntity>(TEntity item) where TEntity : class, IObjectWithChangeTracker;

        IEnumerable<TEntity> ExecuteQuery<TEntity>(string sqlQuery, params object[] parameters);

        int ExecuteCommand(string sqlCommand, params object[] parameters);
    }
}
