/*
 * Hands payment record requests straight to an IPaymentDAO, which callers can replace later
 * through the DAO property.
 */
using System.Collections.Generic;
using SydeRen;
using RalvaTor;

namespace CitationDataReader
{
    public class PaymentDataService
    {
        private IPaymentDAO _dao;

        public PaymentDataService(IPaymentDAO dao)
        {
            _dao = dao;
        }

        /// <summary>
        /// Setting this redirects every later GetPaymentRecords call.
        /// </summary>
        public IPaymentDAO DAO
        {
            get { return _dao; }
            set { _dao = value; }
        }

        public List<PaymentDTO> GetPaymentRecords()
        {
            return _dao.GetPaymentRecords();
        }
    }
}
