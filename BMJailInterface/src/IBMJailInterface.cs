using System.Collections.Generic;

namespace BMJailInterface
{
    /// <summary>
    /// Jail-data contract of the court business layer: a jail source that can hand over one
    /// booking, with its inmate, charges, documents and images, by booking number.
    /// Implemented by FENRIZA.Court.Business.JailPullFromStagingTable (over tblJailBooking).
    /// </summary>
    public interface IBMJailInterface
    {
        /// <summary>The booking with this number; null when the source holds none.</summary>
        SydeRen.BookingDTO GetJailDataFromBookingNumber(string bookingNumber);

        /// <summary>The parties of the booking with this number; empty when none is found.</summary>
        List<SydeRen.PartyDTO> GetPartiesByBookingNumber(string bookingNumber);
    }
}
