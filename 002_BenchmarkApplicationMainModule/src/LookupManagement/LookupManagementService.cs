/*
 * Serves lookup, prosecutor final action and county branch reads by passing each call to one of
 * two repositories supplied at construction. The service keeps no state besides those
 * repositories. GetDescriptionForCode builds on ByCode and falls back to the input code when no
 * lookup is found or the lookup throws.
 */
using System.Linq;
using System;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule;
using Benchmark.Domain.MainModule.Lookups;
using Benchmark.Domain.MainModule.ProsecutorFinalActions;

namespace Benchmark.Application.MainModule.LookupManagement
{
	public class LookupManagementService : ILookupManagementService, IGlobalLookup
	{
		#region Private Variables
		private ILookupRepository _lookupRepository;
		private IProsecutorFinalActionRepository _prosecutorFinalActionRepository;
		#endregion

		#region Constructors

		/// <summary>
		/// Both repositories are required; a null one throws ArgumentNullException naming that
		/// parameter.
		/// </summary>
		public LookupManagementService(ILookupRepository lookupRepository, IProsecutorFinalActionRepository prosecutorFinalActionRepository)
		{
			if ( lookupRepository == null )
				throw new ArgumentNullException("lookupRepository");
			if ( prosecutorFinalActionRepository == null )
				throw new ArgumentNullException("prosecutorFinalActionRepository");

			_lookupRepository = lookupRepository;
			_prosecutorFinalActionRepository = prosecutorFinalActionRepository;
		}

		#endregion


        #region IGlobalLookup members

        /// <summary>
        /// Wraps group and code in a LookupSpecification (group first), unlike ByCode, which calls
        /// the repository's plain code-and-group overload.
        /// </summary>
        public cLookup GetByCode(string code, string lookupGroup)
        {
			return _lookupRepository.ByCode(new LookupSpecification(lookupGroup, code));
        }

		public string GetDescriptionForCode(string code, string lookupGroup)
		{
			// The code is the default result, so a missing or failed lookup for "X1" returns "X1".
			string codeDescription = code;
			cLookup Lookup = null;
			try
			{
				// Any exception from the lookup is swallowed here, leaving Lookup null.
				Lookup = this.ByCode(code, lookupGroup);
			}
			catch (Exception)
			{
				// don't care
			}
			// A found lookup's Description replaces the code even when that Description is null.
			if (Lookup != null)
				codeDescription = Lookup.Description;

			return codeDescription;
		}

		#endregion

		#region ILookupManagementService Members

		public Benchmark.Domain.MainModule.Entities.cLookup ByCode(string code, string lookupGroup)
		{
			return _lookupRepository.ByCode(code, lookupGroup);
		}

		public Benchmark.Domain.MainModule.Entities.cProsecutorFinalAction GetByProsecutorCode(string code)
		{
			return _prosecutorFinalActionRepository.GetByProsecutorCode(code);
		}

		public Benchmark.Domain.MainModule.Entities.cCountyBranch GetByCountyBranchCode(string branchCode)
		{
			return _lookupRepository.GetByCountyBranchCode(branchCode);
		}

		/// <summary>
		/// Returns the repository's IQueryable unchanged, so the query runs only when the caller
		/// enumerates it.
		/// </summary>
		public IQueryable<Benchmark.Domain.MainModule.Entities.cCountyBranch> GetAllCountyBranches()
		{
			return _lookupRepository.GetAllCountyBranches();
		}

		public cLookup GetByGroupAndDescription(string lookupGroup, string description)
		{
			return null;
		}

		#endregion
	}
}
