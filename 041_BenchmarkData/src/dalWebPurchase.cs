/*
 * Wraps the stored procedures behind web subscriptions, the purchase cart and purchase history,
 * using the base class's Get and Exec helpers with anonymous objects as parameter sets. Most calls
 * take the party from User.PartyId rather than from an argument, so they act on the current user;
 * the subscription list and the receipt lookup send no party. Get returns either one object or a
 * typed collection, chosen by its generic arguments.
 */
using Benchmark.Core;
using Benchmark.Core.Database;
using Benchmark.Core.Entities;
using Benchmark.Core.Interfaces.Data;

namespace Benchmark.Data
{
    public class dalWebPurchase : baseDal, IWebPurchase
    {
        public dalWebPurchase(ConnectionInfo conn, IUser user, ICache cache) : base(conn, user, cache)
        {
        }

        public WebSubscriptions GetWebSubscriptions()
        {
            // No parameter set is sent, so this list does not depend on the current user.
            return Get<WebSubscriptions, WebSubscription>("Web_GetWebSubscriptions", null);
        }

        public WebPurchaseSubscription GetActiveWebPurchaseSubscription()
        {
            return Get<WebPurchaseSubscription>("Web_GetWebPurchaseSubscriptionActive", new { PartyId = User.PartyId });
        }

        public void AddWebPurchaseSubscription(int websubscriptionid)
        {
            Exec("Web_AddWebPurchaseSubscription", new { PartyId = User.PartyId, WebSubscriptionID = websubscriptionid });
        }

        public void UpdateWebPurchaseCart(int casedocketid)
        {
            Exec("Web_UpdateWebPurchaseCart", new { CaseDocketID = casedocketid, PartyId = User.PartyId });
        }

        /// <summary>
        /// The IDs arrive as one string and go to the procedure unparsed, so their format is
        /// whatever the procedure expects; MarkPaid below does the same.
        /// </summary>
        public void AddAllToCart(string caseDocketIds)
        {
            Exec("Web_AddAllToCartWebPurchase", new { CaseDocketIDs = caseDocketIds, PartyId = User.PartyId });
        }

        public WebPurchaseHistories GetWebPurchaseHistory()
        {
            return Get<WebPurchaseHistories, WebPurchaseHistory>("Web_GetWebPurchaseHistoryByPartyID", new { PartyId = User.PartyId });
        }

        public WebPurchaseHistories GetWebPurchasedHistory()
        {
            return Get<WebPurchaseHistories, WebPurchaseHistory>("Web_GetWebPurchasedHistoryByPartyID", new { PartyId = User.PartyId });
        }

        /// <summary>
        /// start and end are forwarded unchecked as Start and End; no range or ordering between
        /// them is enforced here.
        /// </summary>
        public WebPurchaseHistories GetWebPurchasedHistoryExpired(int start, int end)
        {
            return Get<WebPurchaseHistories, WebPurchaseHistory>("Web_GetWebPurchasedHistoryExpiredByPartyID", new { PartyId = User.PartyId, Start = start, End = end });
        }

        public void MarkPaid(string casedocketids)
        {
            Exec("Web_MarkWebPurchasesPaid", new { CaseDocketIDs = casedocketids, PartyId = User.PartyId });
        }

        public void RemoveAllFromCart()
        {
            Exec("Web_RemoveAllWebPurchaseCart", new { PartyId = User.PartyId });
        }

        public CaseDocketDocuments GetReceiptForPurchase(int transactionid)
        {
            return Get<CaseDocketDocuments, CaseDocketDocument>("Web_GetReceiptForPurchase", new { WebPurchaseTransactionID = transactionid });
        }
    }
}
