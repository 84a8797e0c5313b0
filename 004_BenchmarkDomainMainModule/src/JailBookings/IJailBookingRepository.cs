using System.Collections.Generic;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;


namespace Benchmark.Domain.MainModule.JailBookings
{
  /// <summary>
  /// Jail booking data access.
  /// </summary>
  public interface IJailBookingRepository : IRepository<cJailBooking>
  {
    /// <summary>
    /// GetJailBookingsByBookingNumber
    /// </summary>
    List<cJailBooking> GetJailBookingsByBookingNumber(string bookingNumber);

    /// <summary>
    /// -------------------------------------------------------------------------------------------------
    /// This method gets the modified cases
    /// </summary>
    /// <param name="lastRan"></param>
    /// <returns></returns>
    List<string> GetModifiedCases(System.DateTime lastRan);

  }
}
