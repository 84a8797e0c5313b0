/*
 * Declares the purchase data contract: reading purchase history, managing a cart of case docket
 * ids, receipts by transaction, and subscriptions, sharing the IDAL base with the other data
 * interfaces.
 */
using Benchmark.Core.Entities;
// using CourtDataLayer; (CourtDataLayer is a class of FENRIZA.Court.Business, not a namespace)

namespace Benchmark.Core.Interfaces.Data
{
    public interface IWebPurchase : IDAL
    {
        WebPurchaseHistories GetWebPurchaseHistory();
        WebPurchaseHistories GetWebPurchasedHistory();

        void UpdateWebPurchaseCart(int casedocketid);
        /// <summary>
        /// Several ids arrive packed into one string here, while UpdateWebPurchaseCart takes a
        /// single int id.
        /// </summary>
        void MarkPaid(string casedocketids);
        void AddAllToCart(string caseDocketIds);
        void RemoveAllFromCart();

        CaseDocketDocuments GetReceiptForPurchase(int transactionid);

        WebSubscriptions GetWebSubscriptions();
        WebPurchaseSubscription GetActiveWebPurchaseSubscription();
        void AddWebPurchaseSubscription(int websubscriptionid);

        WebPurchaseHistories GetWebPurchasedHistoryExpired(int start, int end);
    }
}
