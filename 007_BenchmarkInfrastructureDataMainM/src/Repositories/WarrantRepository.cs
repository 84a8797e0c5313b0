/*
 * Reads warrants and their related lookup rows through the unit of work held by the base
 * repository. Each method first casts that unit of work to IMainModuleUnitOfWork and throws
 * InvalidOperationException when the cast fails, so the store is reached only through the cast.
 * The two batch methods load their rows into memory before returning. The document and
 * active-action methods return queries that run only when enumerated. Single-row lookups yield
 * null when nothing matches.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    using System;
    using System.Linq;
    using Benchmark.Domain.MainModule.Warrants;
    using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
    using FENRIZA.Infrastructure.CrossCutting.Logging;
    using FENRIZA.Infrastructure.Data.Core;
    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Infrastructure.Data.MainModule.Resources;
    using System.Globalization;

    public class WarrantRepository : Repository<Warrant>, IWarrantRepository
    {
        public WarrantRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager) {}

        public IQueryable<Warrant> UnexecutedWarrants(int batchSize)
        {
            var store = UnitOfWork as IMainModuleUnitOfWork;
            if (store != null) 
            {
                // ToArray runs the store query at this point, so the batch is fixed here;
                // AsQueryable over the array means any further filtering by the caller runs in
                // memory, not in the store.
                return store.UnExecutedWarrants(batchSize).Select(w => w).ToArray().AsQueryable();
            }

            // Reached only when the unit of work is not an IMainModuleUnitOfWork; the message is
            // formatted with the invariant culture and carries this repository's type name.
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name)); 
        }

        public IQueryable<Warrant> RecalledOrCancelledWarrants(int batchsize)
        {
            var store = UnitOfWork as IMainModuleUnitOfWork;
            if (store != null) 
            { 
                // Materialized like the unexecuted batch, so the caller gets a snapshot rather
                // than a live store query.
                return store.RecalledOrCancelledWarrants(batchsize).Select(w => w).ToArray().AsQueryable();
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name)); 
        }

        public Warrant GetWarrantByID(int id)
        {
            var vWarrantByNameContext = UnitOfWork as IMainModuleUnitOfWork;
            if (vWarrantByNameContext != null)
            {
                // SingleOrDefault gives null when no warrant has this process action ID and throws
                // InvalidOperationException if more than one does.
                return vWarrantByNameContext.WarrantByProcessActionID(id).Select(w => w).SingleOrDefault();
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public Warrant GetWarrantByNumber(string warrantNumber)
        {
            var vWarrantByNameContext = UnitOfWork as IMainModuleUnitOfWork;
            if (vWarrantByNameContext != null)
            {
                // Same rule by number: null for no match, and an exception when two or more
                // warrants share the number.
                return vWarrantByNameContext.WarrantByNumber(warrantNumber).Select(w => w).SingleOrDefault();
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public IQueryable<WarrantDocument> GetWarrantDocument(int caseProcessActionId, string docketCode = null)
        {
            var vStore = UnitOfWork as IMainModuleUnitOfWork;
            if (vStore != null)
            {
                // Null and the empty string both mean no docket filter, so every document of the
                // process action is returned.
                if (string.IsNullOrEmpty(docketCode))
                {
                    return vStore.GetWarrantDocument(caseProcessActionId).Select(w => w).AsQueryable();
                }

                // Inner joins keep a document only if its CaseDocketID matches a case docket whose
                // docket code row has exactly the requested code; documents with no matching case
                // docket are dropped.
                var request = from w in vStore.GetWarrantDocument(caseProcessActionId)
                              join cd in vStore.CaseDockets on w.CaseDocketID equals cd.CaseDocketID
                              join dc in vStore.DocketCodes on cd.DocketCodeID equals dc.DocketCodeID
                              where dc.DocketCode == docketCode
                              select w;

                return request.AsQueryable();
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public cProcessActionType GetProcessActionTypeByID(int id)
        {
            var vStore = UnitOfWork as IMainModuleUnitOfWork;
            if (vStore != null)
            {
                // Null when no process action type has this ID.
                return vStore.ProcessActionTypes.FirstOrDefault(x => x.ProcessActionTypeID == id);
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public cCourtTypeProcessActionType GetCourtTypeProcessActionTypeByCourtTypeIdProcessActionTypeId(int courtTypeId, int processActionTypeId)
        {
            var vStore = UnitOfWork as IMainModuleUnitOfWork;
            if (vStore != null)
            {
                // Both the court type and the process action type must match; null when no row
                // holds that pair.
                return vStore.CourtTypeProcessActionTypes.FirstOrDefault(x => ((x.CourtTypeID == courtTypeId) && (x.ProcessActionTypeID == processActionTypeId)));
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public cProcessActionType GetProcessActionTypeByCode(string code)
        {
            var vStore = UnitOfWork as IMainModuleUnitOfWork;
            if (vStore != null)
            {
                //Get cLookup where LookupGroup = 'JailProcessActionTypeCode'
                var lookupCode = code;
                // The JailProcessActionTypeCode lookup row whose Code is the caller's code maps it:
                // its key replaces the code, which is used as given when no row matches or the
                // key is blank.
                var lookupKey = vStore.Lookups.FirstOrDefault(x => x.LookupGroup == "JailProcessActionTypeCode" && x.Code == code)?.LookupKey;
                
                if (!string.IsNullOrWhiteSpace(lookupKey))
                {
                    lookupCode = lookupKey;
                }

                // Null when no type carries the resolved code, including a code that a lookup row
                // remapped.
                return vStore.ProcessActionTypes.FirstOrDefault(x => x.ProcessActionTypeCode == lookupCode);
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        /// <summary>
        /// The process actions of the case that are still in force: not executed yet and not
        /// past their end date.
        /// </summary>
        public IQueryable<cCaseProcessAction> GetActiveProcessActionsByCaseID(int id)
        {
            var vStore = UnitOfWork as IMainModuleUnitOfWork;
            if (vStore != null)
            {
                // Now is read once as local time, so every row is compared against the same
                // instant even when the deferred query is enumerated later.
                DateTime now = DateTime.Now;
                // The end-date test is strict, so an action that ends exactly at now already
                // counts as ended, and a null end date means it never ends.
                return vStore.CaseProcessActions.Where(x => x.CaseID == id
                    && x.ExecuteDate == null
                    && (x.EndEffectiveDate == null || x.EndEffectiveDate > now));
            }

            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }
    }
}
