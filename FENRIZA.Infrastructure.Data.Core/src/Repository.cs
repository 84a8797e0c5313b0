using System;
using System.Globalization;
using FENRIZA.Domain.Core;
using FENRIZA.Domain.Core.Entities;
using FENRIZA.Infrastructure.CrossCutting.Logging;

namespace FENRIZA.Infrastructure.Data.Core
{
    /// <summary>
    /// Base of the repositories over self-tracking entities: Add, Modify and Remove set the
    /// entity's tracked state and hand it to the unit of work, which applies it on the next
    /// commit.
    /// </summary>
    public class Repository<TEntity> : IRepository<TEntity> where TEntity : class, IObjectWithChangeTracker
    {
        private readonly IQueryableUnitOfWork _unitOfWork;
        private readonly ITraceManager _traceManager;

        public Repository(IQueryableUnitOfWork unitOfWork, ITraceManager traceManager)
        {
            if (unitOfWork == null)
                throw new ArgumentNullException("unitOfWork");
            if (traceManager == null)
                throw new ArgumentNullException("traceManager");
            _unitOfWork = unitOfWork;
            _traceManager = traceManager;
        }

        /// <summary>The unit of work this repository saves through.</summary>
        public IUnitOfWork UnitOfWork
        {
            get { return _unitOfWork; }
        }

        /// <summary>The trace the repository writes its errors to.</summary>
        protected ITraceManager TraceManager
        {
            get { return _traceManager; }
        }

        public virtual void Add(TEntity item)
        {
            if (item == null)
                throw new ArgumentNullException("item");
            if (item.ChangeTracker.State != ObjectState.Added)
                item.MarkAsAdded();
            _unitOfWork.RegisterChanges(item);
            Trace("Add", item);
        }

        public virtual void Modify(TEntity item)
        {
            if (item == null)
                throw new ArgumentNullException("item");
            // A new item stays Added: it is inserted, not updated.
            if (item.ChangeTracker.State != ObjectState.Added)
                item.MarkAsModified();
            _unitOfWork.RegisterChanges(item);
            Trace("Modify", item);
        }

        public virtual void Remove(TEntity item)
        {
            if (item == null)
                throw new ArgumentNullException("item");
            item.MarkAsDeleted();
            _unitOfWork.RegisterChanges(item);
            Trace("Remove", item);
        }

        private void Trace(string operation, TEntity item)
        {
            System.Diagnostics.Trace.WriteLine(string.Format(CultureInfo.InvariantCulture, "{0}.{1}: {2} {3}", GetType().Name, operation, typeof(TEntity).Name, item.ChangeTracker.State));
        }
    }
}
