/*
 * Reads case process actions, which carry warrant numbers, and the charge links attached to them.
 * Each method casts the unit of work to the main-module context and throws
 * InvalidOperationException when that cast fails. Lookups by identifier or by single warrant
 * number return at most one row. The warrant-number search and the charge-link search return
 * deferred queries that the caller enumerates.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.CaseProcessActions;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System.Globalization;
using Benchmark.Infrastructure.Data.MainModule.Resources;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CaseProcessActionRepository : Repository<cCaseProcessAction>, ICaseProcessActionRepository
    {
        public CaseProcessActionRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }

        #region ICaseProcessActionRepository Members

        public cCaseProcessAction GetProcessActionID(int id)
        {
            // Only positive identifiers reach the query. SingleOrDefault below yields null for no
            // match and throws if the identifier occurs twice.
            if (id <= 0)
            {
                throw new ArgumentException("id");
            }
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
            {
                return context.CaseProcessActions.Where(p => p.CaseProcessActionID == id).SingleOrDefault();
            }
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public IQueryable<cCaseProcessAction> GetProcessActionsByWarrantNumber(string warrantNumber)
        {
            // Blank warrant numbers throw ArgumentException here, unlike the ArgumentNullException
            // used by the table-name lookups.
            if (string.IsNullOrEmpty(warrantNumber) || string.IsNullOrWhiteSpace(warrantNumber))
            {
                throw new ArgumentException("warrantNumber");
            }
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            // Both sides are trimmed and lower-cased, so 'W-100 ' and 'w-100' match, and every
            // action carrying that number is part of the returned query.
            if (context != null)
                return context.CaseProcessActions.Where(p => p.WarrantNumber.Trim().ToLower() == warrantNumber.Trim().ToLower());
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public cCaseProcessAction GetWarrantByNumber(string warrantNumber)
        {
            if (string.IsNullOrEmpty(warrantNumber) || string.IsNullOrWhiteSpace(warrantNumber))
            {
                throw new ArgumentException("warrantNumber");
            }
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            // Matching is the same as in the query above, but SingleOrDefault returns null when no
            // action has the number and throws when more than one does.
            if (context != null)
                return context.CaseProcessActions.Where(p => p.WarrantNumber.Trim().ToLower() == warrantNumber.Trim().ToLower()).SingleOrDefault();
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public IQueryable<cCaseProcessActionCaseCharge> GetAssociatedCharges(int caseProcessActionID)
        {
            // There is no range check here: any identifier, including zero, simply produces a
            // query over the link rows with that CaseProcessActionID.
            var context = this.UnitOfWork as IMainModuleUnitOfWork;
            if (context != null)
                return context.CaseProcessActionCaseCharges.Where(cpacc => cpacc.CaseProcessActionID == caseProcessActionID);
            else
                throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                    Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }
        #endregion
    }
}
