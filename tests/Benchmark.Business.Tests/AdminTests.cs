/*
 * Checks Settings and WebRole through FakeProvider, which answers named provider methods with a
 * lambda and records the arguments of each call. MemoryCache is a dictionary that ignores expiry,
 * so an inserted value stays until it is removed or cleared.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    internal class MemoryCache : ICache
    {
        private readonly Dictionary<string, object> _items = new Dictionary<string, object>();
        public bool Contains(string key) => _items.ContainsKey(key);
        /// <summary>
        /// The time and span arguments are ignored, so entries never expire.
        /// </summary>
        public void Insert(string key, object value, DateTime time, TimeSpan span) => _items[key] = value;
        /// <summary>
        /// A missing key gives the default of T; a stored value of another type throws on the cast.
        /// </summary>
        public T Get<T>(string key) => _items.TryGetValue(key, out var v) ? (T)v : default(T);
        public bool Exists() => true;
        public void Remove(string key) => _items.Remove(key);
        public void Update<T>(string key, T value) => _items[key] = value;
        public void Clear() => _items.Clear();
    }

    /// <summary>
    /// Site administration: database settings read as typed values (Settings) and web roles (WebRole).
    /// </summary>
    public class AdminTests
    {
        [Fact]
        public void SettingTextIsReadAsYesOrNoAndKeptInTheCache()
        {
            // WebPaymentOnline gets Yes and any other name gets -1, which the test expects to be
            // read as false.
            var store = new FakeProvider<ISettings>().Answer("GetSettingValue", a => (string)a[0] == "WebPaymentOnline" ? "Yes" : "-1");
            var cache = new MemoryCache();
            var settings = new Settings(new ConnectionInfo(), new User(), new List<ISettings> { store.Provider }, new List<ILog>(), new List<ICourtType>(), null, cache);

            Assert.True(settings.AsBoolean("WebPaymentOnline"));
            Assert.False(settings.AsBoolean("WebPioneerPayments"));
            // The repeated read must come from the cache, which keeps the call count below at two,
            // one for each distinct setting.
            Assert.True(settings.AsBoolean("WebPaymentOnline"));
            Assert.Equal(2, store.Calls.Count);
            // The cache holds the raw text rather than the converted boolean.
            Assert.Equal("Yes", cache.Get<object>("WebPaymentOnline"));
        }

        [Fact]
        public void NewWebRoleGetsTheStoredIdAndTheCreatingParty()
        {
            var roles = new FakeProvider<IWebRole>().Answer("AddWebRole", a => 31);

            var role = new WebRole(new ConnectionInfo(), new User { PartyId = 8 }, new List<IWebRole> { roles.Provider }, new List<ILog>(), null, null)
                .AddWebRole("Clerks");

            Assert.Equal(31, role.WebRoleID);
            Assert.Equal(8, role.PartyID);
            // The provider receives the role name and then the creating user's party ID.
            Assert.Equal(new object[] { "Clerks", 8 }, roles.Calls[0].Value);
        }
    }
}
