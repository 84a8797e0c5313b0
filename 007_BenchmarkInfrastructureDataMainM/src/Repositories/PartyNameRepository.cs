/*
 * Repository for cPartyName that checks whether a party already holds a given name. Null arguments
 * become empty strings, and the name is then matched either as a business name on one field or as
 * an individual's name on all four. Comparisons trim and lower-case both sides, and
 * InvalidOperationException is thrown when UnitOfWork is not the main-module type.
 */
using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Parties;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
	public class PartyNameRepository : Repository<cPartyName>, IPartyNameRepository
	{
		public PartyNameRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base (unitOfWork, traceManager) { }

		/// <summary>
		/// A stored null first, middle or suffix name matches only when that argument is empty
		/// after null handling. A blank last name given with a first name falls to the individual
		/// branch and must still match the stored last name.
		/// </summary>
		public bool PartyNameExists (int partyId, string lastOrBusinessName, string firstName, string middleName, string suffix)
		{
			var store = this.UnitOfWork as IMainModuleUnitOfWork;

			if (null != store)
			{
				var exists = false;

				// Handle nulls
				firstName = firstName ?? string.Empty;
				lastOrBusinessName = lastOrBusinessName ?? string.Empty;
				middleName = middleName ?? string.Empty;
				suffix = suffix ?? string.Empty;

				// If just a business, don't check on the other fields
				if (!string.IsNullOrWhiteSpace (lastOrBusinessName) && string.IsNullOrWhiteSpace (firstName) && string.IsNullOrWhiteSpace (middleName))
				{
					// The business case, for example ('Acme Corp', null, null, 'Inc'), compares
					// only the last-or-business name, so the suffix plays no part.
					exists = store.PartyNames.Any (x => x.PartyID == partyId && lastOrBusinessName.Trim ().ToLower () == x.LastOrBusinessName.Trim ().ToLower ());
				}
				else
				{
					// For ambiguity sake, if the party is an individual, all fields are needed to match
					exists = store.PartyNames.Any (x => x.PartyID == partyId
															&& lastOrBusinessName.Trim ().ToLower () == x.LastOrBusinessName.Trim ().ToLower ()
															&& (firstName.Trim ().ToLower () == x.FirstName.Trim ().ToLower () || (x.FirstName == null && firstName == string.Empty))
															&& (middleName.Trim ().ToLower () == x.MiddleName.Trim ().ToLower () || (x.MiddleName == null && middleName == string.Empty))
															&& (suffix.Trim ().ToLower () == x.SuffixName.Trim ().ToLower () || (x.SuffixName == null && suffix == string.Empty)));
				}

				return exists;
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}
	}
}
