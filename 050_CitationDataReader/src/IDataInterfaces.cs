/*
 * Declares a payment record source, a variant that exposes a logging callback, and that callback's
 * signature.
 */
using System.Collections.Generic;
using SydeRen;

namespace CitationDataReader
{
    public interface IPaymentDAO
    {
        List<PaymentDTO> GetPaymentRecords();

        string DAOPrefix { get; set; }
    }

    public interface IPaymentDAO_WithLogging: IPaymentDAO
    {
        delegateTypeWriteToLog _delegateWriteToLog { get; set; }
        
    }

    /// <summary>
    /// The result argument reports the outcome of the action being logged.
    /// </summary>
    public delegate void delegateTypeWriteToLog(string action, string parameters, string info, ProcessPayments.ActionResultType result);
}
