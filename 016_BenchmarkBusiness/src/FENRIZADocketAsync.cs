/*
 * Plain data carriers with no logic beyond assignment. FENRIZADocketAsync takes query, field,
 * case, cashier and transaction ids, connection info, user, report and settings collections and a
 * web-payment flag in one constructor call. PaymentReturnModel holds a payment outcome with
 * receipt, page pricing and subscription fields and can render itself as a query-string fragment.
 * PioneerPaymentReturnModel holds a web URL, a reference number and error text.
 */
using Benchmark.Core;
using System;
using System.Collections.Generic;
namespace Benchmark.Business
{
    public class FENRIZADocketAsync
    {
        public FENRIZADocketAsync(int queryId, int queryFieldId, int caseId, int cashierid, int transactionId, ConnectionInfo coninfo, IUser user, IEnumerable<IReport> rept, IEnumerable<ISettings> sett, bool webPaymentOnline)
        {
            this.QueryId = queryId;
            this.QueryFieldId = queryFieldId;
            this.CaseId = caseId;
            this.CashierID = cashierid;
            this.TransactionId = transactionId;
            this.ConnInfo = coninfo;
            this.User = user;
            this.Rept = rept;
            this.Sett = sett;
            this.WebPaymentOnline = webPaymentOnline;

        }

        public bool WebPaymentOnline { get; set; }
        public int QueryId { get; set; }
        public int QueryFieldId { get; set; }
        public int CaseId { get; set; }
        public int CashierID { get; set; }
        public int TransactionId { get; set; }
        public ConnectionInfo ConnInfo { get; set; }
        public IUser User { get; set; }
        public IEnumerable<IReport> Rept { get; set; }
        public IEnumerable<ISettings> Sett { get; set; }
        /// <summary>
        /// Nulls only the four reference properties so the connection, user and collections can be
        /// released. The int ids and the flag keep their values, and any later read of the cleared
        /// properties returns null.
        /// </summary>
        public void DisposeMe()
        {
            this.ConnInfo = null;
            this.User = null;
            this.Rept = null;
            this.Sett = null;
        }
    }

    public class PaymentReturnModel
    {
        public string FailureText { get; set; }
        public string ReceiptNumber { get; set; }
        public bool Receipt { get; set; }
        public int TransactionID { get; set; }
        public byte[] ReceiptImage { get; set; }
        public int Pages { get; set; }
        public string PricePerPage { get; set; }
        public string SubTotal { get; set; }
        public string ConvFee { get; set; }
        public string Total { get; set; }

        public DateTime SubscriptionEndDate { get; set; }
        public int Days { get; set; }

        /// <summary>
        /// Starts both strings as "" so readers get an empty string instead of null when no receipt
        /// or failure is set.
        /// </summary>
        public PaymentReturnModel()
        {
            this.FailureText = "";
            this.ReceiptNumber = "";
        }

        /// <summary>
        /// Builds a fragment that begins with "?&amp;" and inserts the values as they are. For
        /// example, ReceiptNumber "R1" with the default FailureText gives
        /// "?&amp;ReceiptNumber=R1&amp;FailureText=".
        /// </summary>
        public override string ToString()
        {
            return $"?&ReceiptNumber={this.ReceiptNumber}&FailureText={this.FailureText}";
        }
    }
    public class PioneerPaymentReturnModel
    {
        public string WebUrl { get; set; }
        public string ReferenceNumber { get; set; }
        public string ErrorInfo { get; set; }
    }
}
