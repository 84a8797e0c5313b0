using System.Collections.Generic;
using System.Linq;
using SydeRen;
namespace CitationDataReader
{
    /// <summary>
    /// It uses a bond source DAO to read bond records.
    /// </summary>
    public class BondDataService
    {
        /// <summary>
        /// The source is swappable through DAO, so a different external source can be plugged in
        /// without rebuilding the service.
        /// </summary>
        private IBondDataDAO _dao;
        public BondDataService(IBondDataDAO dao)
        {
            _dao = dao;
        }
        /// <summary>
        /// Using external DAO(dll) to get bond records from outside data source.
        /// </summary>
        public IBondDataDAO DAO
        {
            get
            {
                return _dao;
            }
            set
            {
                _dao = value;
            }
        }

        /// <summary>
        /// Returns bond Records from Dao Method
        /// </summary>
        public List<SydeRen.BondEntity> GetBondRecords() 
        {
            // Whatever the current DAO returns is passed straight through, null included; no
            // filtering or copying happens here.
            return _dao.GetBonds();
        }  

      
    }
}
