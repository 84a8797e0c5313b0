using System.Collections.Generic;
using System.Linq;
using RalvaTor;
namespace CitationDataReader
{
    /// <summary>
    /// This class uses a DAO to read citation records.
    /// </summary>
    public class CitationDataService
    {
        /// <summary>
        /// The citation source is replaceable at runtime through the DAO property.
        /// </summary>
        private ICitationDataDAO _dao;
        public CitationDataService(ICitationDataDAO dao)
        {
            _dao = dao;
        }
        /// <summary>
        /// External resource holder of Citation DAO stuff(methods)
        /// </summary>
        public ICitationDataDAO DAO {
            get { 
                return _dao;  
            } 
            set 
            { 
                // Changing the DAO affects every later GetCitations call on this instance.
                _dao = value; 
            } 
        }

       /// <summary>
        /// Returns citation Records from Dao Method
       /// </summary>
        public List<CitationEntity> GetCitations() 
        {
            // The DAO's result is returned as is, with no filtering or copying, and a null result
            // is passed on unchanged.
            return _dao.GetCitations();
        }    
    }
}
