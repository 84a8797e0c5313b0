using System.Collections.Generic;

namespace BMJailInterface
{
    /// <summary>
    /// Reader of jail bookings for the citation service (050 CitationDataReader, 012 NorteDex):
    /// each DAO is created by name from the service settings and reads the bookings of its source.
    /// </summary>
    public interface IJailDataDAO
    {
        /// <summary>Prefix of this DAO's keys in tblServiceSetting (e.g. "1" reads "1_UseFTPToGetData").</summary>
        string DAOPrefix { get; set; }

        /// <summary>The bookings waiting at the source.</summary>
        List<SydeRen.BookingDTO> GetJailRecords();
    }
}
