/*
 * Repository for cLookup that reads lookup rows and county branches from the main-module unit of
 * work. Lookups can be found by a specification, by group, by group and code, or by group and
 * description, and text matching ignores case, with some methods also trimming both sides. Every
 * method first casts UnitOfWork to IMainModuleUnitOfWork and throws InvalidOperationException
 * naming the repository type if that fails. The two ByCode overloads throw when nothing matches,
 * while the other methods return null or a query the caller has yet to run.
 */
using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Lookups;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Domain.Core;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
	public class LookupRepository : Repository<cLookup>, ILookupRepository
	{
		public LookupRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base (unitOfWork, traceManager) { }

		public cLookup ByCode (LookupSpecification spec)
		{
			if (spec == null)
			{
                throw new ArgumentNullException("spec");
			}

			var store = this.UnitOfWork as IMainModuleUnitOfWork;
			cLookup d;

			if (null != store)
			{
				// The specification's SatisfiedBy expression filters the lookups; when several
				// satisfy it, FirstOrDefault takes whichever comes first in the store's order,
				// since no OrderBy fixes one.
				d = store.Lookups.Where (spec.SatisfiedBy ())
					.Select (s => s)
					.FirstOrDefault ();
			}
			else
			{
				throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
			}

			if (null != d)
			{
				return d;
			}

			// No match is reported as a NullReferenceException carrying the invalid-store message,
			// not as a null result.
			throw new NullReferenceException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}

		public IQueryable<cLookup> ByGroup (string lookupGroup)
		{
			if (string.IsNullOrEmpty (lookupGroup) || string.IsNullOrWhiteSpace (lookupGroup))
			{
				throw new ArgumentNullException ("lookupGroup");
			}

			var store = this.UnitOfWork as IMainModuleUnitOfWork;

			if (null != store)
			{
				// The returned query runs only when the caller enumerates it. Case is ignored but
				// nothing is trimmed, so a group argument of 'Status ' does not match a stored
				// 'STATUS'.
				return store.Lookups.Where (l => l.LookupGroup.ToUpper () == lookupGroup.ToUpper ());
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}

		public cLookup ByCode (string code, string lookupGroup)
		{
			var store = this.UnitOfWork as IMainModuleUnitOfWork;
			cLookup look;

			if (null != store)
			{
				// Group and code are trimmed and lower-cased on both sides, so ByCode(' abc ',
				// 'STATUS') matches a row with code 'ABC' in group 'status'.
				look = store.Lookups
				.Where (l => l.LookupGroup.Trim ().ToLower () == lookupGroup.Trim ().ToLower ()
							&& l.Code.Trim ().ToLower () == code.Trim ().ToLower ())
				.FirstOrDefault ();
			}
			else
			{
				throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
			}

			if (null != look)
			{
				return look;
			}

			// As in the specification overload, a missing lookup ends in a NullReferenceException
			// rather than a null return.
			throw new NullReferenceException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}

		public cCountyBranch GetByCountyBranchCode (string branchCode)
		{
			if (string.IsNullOrEmpty (branchCode) || string.IsNullOrWhiteSpace (branchCode))
			{
				throw new ArgumentNullException ("branchCode");
			}

			var store = this.UnitOfWork as IMainModuleUnitOfWork;

			if (null != store)
			{
				// Only the stored code is trimmed; the argument is upper-cased but kept as given.
				// Returns null when no branch matches.
				return store.CountyBranches.Where (l => l.CountyBranchCode.Trim ().ToUpper () == branchCode.ToUpper ()).FirstOrDefault ();
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}

		public IQueryable<cCountyBranch> GetAllCountyBranches ()
		{
			var store = this.UnitOfWork as IMainModuleUnitOfWork;

			if (null != store)
			{
				// Returns the whole CountyBranches set unfiltered, left for the caller to filter
				// or enumerate.
				return store.CountyBranches;
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}

		/// <summary>
		/// Fetches the lookup that is the same as the ones supplied.
		/// </summary>
		public cLookup ByGroupAndDescription (string lookupGroup, string description)
		{
			// Validate data
			if (string.IsNullOrWhiteSpace (lookupGroup))
			{
				throw new ArgumentNullException ("lookupGroup");
			}

			if (string.IsNullOrWhiteSpace (description))
			{
				throw new ArgumentNullException ("description");
			}

			var store = this.UnitOfWork as IMainModuleUnitOfWork;

			if (null != store)
			{
				// Both fields are trimmed and lower-cased on each side; unlike ByCode, a missing
				// lookup yields null instead of an exception.
				return store.Lookups
					.FirstOrDefault (x => x.LookupGroup.Trim ().ToLower () == lookupGroup.Trim ().ToLower ()
						&& x.Description.Trim ().ToLower () == description.Trim ().ToLower ()
						);
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}
	}
}
