/*
 * Supplies bonds through the same interface as NativeBondDAO. Each GetBonds call builds a new list
 * holding one hard-coded record with a total bond of 1500.
 */
using System.Collections.Generic;
using SydeRen;

namespace CitationDataReader
{
    public class MockBondDAO : IBondDataDAO
    {
        #region IBondDataDAO Members

        public string DAOPrefix { get; set; }

        public List<SydeRen.BondEntity> GetBonds()
        {
            List<SydeRen.BondEntity> records = new List<SydeRen.BondEntity>();
            SydeRen.BondEntity booking = null;
            
            booking = new SydeRen.BondEntity();
            booking.BookingNumber = "12345";
            booking.LastName = "smith";
            booking.FirstName = "john";
            booking.TotalBond = 1500;

            records.Add(booking);

            return records;
        }

        #endregion
    }
}
