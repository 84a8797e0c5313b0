/*
 * Repository for cErecord that reads recording packages and passes docket-entry creation and
 * deletion to store calls on the main-module unit of work. The two listing methods return queries
 * the caller has yet to run, selecting records with no submission date or records with a positive
 * transaction ID and empty book, page and clerk fields. Methods that take IDs or a page count
 * reject non-positive values with ArgumentException before touching the store, and every method
 * throws InvalidOperationException when UnitOfWork is not the main-module type.
 */
using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Recording;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
	public class eRecordRepository : Repository<cErecord>, IeRecordRepository
	{
		public eRecordRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base (unitOfWork, traceManager) { }

		public IQueryable<cErecord> GetUnsubmittedRecordings ()
		{
			var store = this.UnitOfWork as IMainModuleUnitOfWork;

			if (null != store)
			{
				// A record counts as unsubmitted only while DateSubmitted is null; any stored date
				// leaves it out.
				return store.Erecords.Where (e => e.DateSubmitted == null);
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}

		public IQueryable<cErecord> GetSubmittedRecordings ()
		{
			var store = UnitOfWork as IMainModuleUnitOfWork;
			if (null != store)
			{
				// Fields holding null instead of an empty string fail these equality tests, so
				// those records are left out; a TransactionID of 0 is excluded just as null is.
				return store.Erecords.Where (e =>   e.TransactionID != null
												 && e.TransactionID > 0 
												 && e.BookType == string.Empty 
										         && e.BookNumber == string.Empty
										         && e.PageNumber == string.Empty
										         && e.ClerkNumber == string.Empty);
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType ().Name));
		}

		public cErecord GetPackage (int id)
		{
			if (id <= 0)
			{
				throw new ArgumentException ("id");
			}

			var store = UnitOfWork as IMainModuleUnitOfWork;
			if (null != store)
			{
				// Returns null when no record has the ID; SingleOrDefault throws if more than one
				// does.
				return store.Erecords.Where (s => s.eRecordID == id).SingleOrDefault ();
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType ().Name));
		}

        public int CreateNewDocketEntryForRecording (int eRecordId, int pageCount)
        {
            if (eRecordId <= 0)
            {
                throw new ArgumentException ("eRecordId");
            }

            if (pageCount <= 0)
            {
                throw new ArgumentException ("pageCount");
            }

            var store = UnitOfWork as IMainModuleUnitOfWork;
            if (null != store)
            {
                // The method's int result is the Value of the first row the store call returns for
                // this record and page count.
                return store.CreateNewDocketEntryForRecording(eRecordId, pageCount).FirstOrDefault().Value;
            }

            throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType ().Name));
        }

        public void DeleteNewDocketEntryForRecording (int eRecordId, int caseDocketId)
        {
            if (eRecordId <= 0)
            {
                throw new ArgumentException ("eRecordId");
            }

            if (caseDocketId <= 0)
            {
                throw new ArgumentException("caseDocketId");
            }
            
            var store = UnitOfWork as IMainModuleUnitOfWork;
            if (null != store)
            {
                // Nothing from the store call is returned or checked; the method just returns once
                // the call completes.
                store.DeleteNewDocketEntryForRecording (eRecordId, caseDocketId);
                return;
            }

            throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType ().Name));
        }
	}
}
