/*
 * Repository for cJailBooking with two reads through the main-module unit of work: the bookings
 * that share a booking number, and the case strings returned by the store's Jail_GetModifiedCases
 * call for a given time. Both methods cast UnitOfWork to IMainModuleUnitOfWork and throw
 * InvalidOperationException when that cast fails, and both copy their results into a new list
 * before returning.
 */
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.JailBookings;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
	public class JailBookingRepository : Repository<cJailBooking>, IJailBookingRepository
	{
		public JailBookingRepository (IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base (unitOfWork, traceManager) { }

		public List<cJailBooking> GetJailBookingsByBookingNumber (string bookingNumber)
		{
			var store = UnitOfWork as IMainModuleUnitOfWork;
			List<cJailBooking> jailBookings = null;

            // A null, empty or whitespace booking number takes the same InvalidOperationException
            // branch as a missing store, so no query is made for it.
            if (null != store && !string.IsNullOrWhiteSpace(bookingNumber))
			{
				// ToList runs the query at once; when no booking has the number, the result is an
				// empty list rather than null.
				jailBookings = store.JailBookings.Where (x => x.BookingNumber == bookingNumber)
															.ToList ();
			}
			else
			{
				throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType ().Name));
			}

			return jailBookings;
		}

		public List<string> GetModifiedCases (DateTime lastRan)
		{
			var store = UnitOfWork as IMainModuleUnitOfWork;
			List<string> modifiedCases;

			if (null != store)
			{
				// Whatever rows Jail_GetModifiedCases yields for lastRan are copied unchanged into
				// the returned list.
				modifiedCases = store.Jail_GetModifiedCases (lastRan)
				.ToList ();
			}
			else
			{
				throw new InvalidOperationException (string.Format (CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType ().Name));
			}

			return modifiedCases;
		}
	}
}
