using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.OleDb;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using SydeRen;


namespace CitationDataReader
{
    // Service layer class.
    // The service class is the primary entry point into the data service subsystem from the 
    // calling assembly. It encapsulates all of the details of its implementation which are not 
    // relevant to calling clients.
    //
    // At present this class contains only the data retrieval method and does not perform 
    // functions such as data updating or validation.
    public class PaymentDataServiceWithLoggingDelegate : IDisposable
    {
        private IPaymentDAO_WithLogging _dao;

        public PaymentDataServiceWithLoggingDelegate(IPaymentDAO_WithLogging dao)
        {
            _dao = dao;
        }

        /// <summary>
        /// Virtual so a derived service can replace the retrieval; after Dispose this throws
        /// because the data access object is null.
        /// </summary>
        public virtual List<PaymentDTO> GetPaymentRecords()
        {
            return _dao.GetPaymentRecords();
        }

        public void Dispose()
        {
            // The null check makes a second Dispose call do nothing.
            if (_dao != null)
            {
                // The logging callback is cleared before the reference is dropped, so the data
                // access object stops calling back into the log after disposal.
                _dao._delegateWriteToLog = null;
                _dao = null;
            }
        }


    }
}
