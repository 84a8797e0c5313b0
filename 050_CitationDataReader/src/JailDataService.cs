/*
 * Wraps a jail data DAO, which the constructor or the DAO property sets, and passes GetJailRecords
 * straight through to it.
 */
using System.Collections.Generic;

namespace CitationDataReader
{
    public class JailDataService
    {
        private BMJailInterface.IJailDataDAO _dao;
        public JailDataService(BMJailInterface.IJailDataDAO dao)
        {
            _dao = dao;
        }
        public BMJailInterface.IJailDataDAO DAO { get => _dao; set => _dao = value; }
        public List<SydeRen.BookingDTO> GetJailRecords()
        {
            return _dao.GetJailRecords();
        }
    }
}
