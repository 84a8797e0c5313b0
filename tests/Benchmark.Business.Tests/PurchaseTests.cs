/*
 * Tests WebPurchase with recording FakeProviders. NewService gives the service a purchase store
 * and a log provider whose CreateEntry answer appends each entry to a list the caller holds, so
 * each test can read both the calls made on the store and the log entries written. The first test
 * checks that a successful call reaches the store and is logged as SUCCESS for the user's party.
 * The second checks that a throwing store makes the service rethrow the same exception and still
 * log ERROR with its message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Interfaces.Data;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Purchases (WebPurchase) reach the purchase data provider, and every logged operation leaves a web log
    /// entry with its action, parameters and result.
    /// </summary>
    public class PurchaseTests
    {
        /// <summary>
        /// CreateEntry hands back its own argument and UpdateEntry answers null. The six trailing
        /// dependencies are passed as null.
        /// </summary>
        private static WebPurchase NewService(FakeProvider<IWebPurchase> purchases, List<LogEntry> log)
        {
            var logs = new FakeProvider<ILog>()
                .Answer("CreateEntry", a => { log.Add((LogEntry)a[0]); return a[0]; })
                .Answer("UpdateEntry", a => null);
            // PartyId 21 is the value the first test expects to find on the log entry.
            return new WebPurchase(new ConnectionInfo(), new User { PartyId = 21 }, new List<ILog> { logs.Provider },
                new List<IWebPurchase> { purchases.Provider }, null, null, null, null, null, null);
        }

        [Fact]
        public void SubscriptionIsStoredForTheSubscriptionChosenAndLogged()
        {
            var purchases = new FakeProvider<IWebPurchase>().Answer("AddWebPurchaseSubscription", a => null);
            var log = new List<LogEntry>();

            NewService(purchases, log).AddWebPurchaseSubscription(14);

            // Single() also proves the store was called exactly once, with only the subscription
            // id 14.
            Assert.Equal(new object[] { 14 }, purchases.Calls.Single().Value);
            var entry = Assert.Single(log);
            Assert.Equal("SET WEB PURCHASE SUBSCRIPTION", entry.Action);
            Assert.Equal("Websubscriptionid: 14", entry.Parameters);
            Assert.Equal("SUCCESS", entry.ActionResult);
            Assert.Equal(21, entry.PartyId);
        }

        [Fact]
        public void AFailingStoreIsLoggedAsAnErrorAndReported()
        {
            var purchases = new FakeProvider<IWebPurchase>().Answer("RemoveAllFromCart", a => throw new InvalidOperationException("store down"));
            var log = new List<LogEntry>();

            // The exception reaches the caller with the same type and message, yet one log entry
            // is still written for the failed call.
            var ex = Assert.Throws<InvalidOperationException>(() => NewService(purchases, log).RemoveAllFromCart());

            Assert.Equal("store down", ex.Message);
            var entry = Assert.Single(log);
            Assert.Equal("REMOVE ALL FROM CART", entry.Action);
            Assert.Equal("ERROR", entry.ActionResult);
            Assert.Contains("store down", entry.ErrorInfo);
        }
    }
}
