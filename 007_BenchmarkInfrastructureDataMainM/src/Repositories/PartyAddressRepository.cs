/*
 * Repository for cPartyAddress that answers whether a party already has a given address. The check
 * is an Any query over the unit of work's PartyAddresses, and InvalidOperationException is thrown
 * when UnitOfWork is not the main-module type.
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
	public class PartyAddressRepository : Repository<cPartyAddress>, IPartyAddressRepository
	{
		public PartyAddressRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base (unitOfWork, traceManager) { }

		/// <summary>
		/// Returns true when at least one address of partyID matches all five text fields after
		/// each side is trimmed and lower-cased, so ' 12 Main St' equals '12 main st'; the party ID
		/// itself must match exactly.
		/// </summary>
		public bool PartyAddressExists (int partyID,
										string address1,
										string address2,
										string city,
										string state,
										string zip)
		{
			var store = this.UnitOfWork as IMainModuleUnitOfWork;

			if(null != store)
			{
				// A stored null Address2 is compared as an empty string; any other stored null
				// field does not equal any argument.
				return store.PartyAddresses.Any (x => x.PartyID == partyID 
													&& address1.Trim ().ToLower () == x.Address1.Trim ().ToLower ()
													&& address2.Trim ().ToLower () == (x.Address2 ?? "").Trim ().ToLower ()
													&& city.Trim ().ToLower () == x.City.Trim ().ToLower ()
													&& state.Trim ().ToLower () == x.State.Trim ().ToLower ()
													&& zip.Trim ().ToLower () == x.Zip.Trim ().ToLower ());
			}

			throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, this.GetType ().Name));
		}
	}
}
