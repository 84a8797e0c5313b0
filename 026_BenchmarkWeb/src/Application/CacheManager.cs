/*
 * Implements ICache over the ASP.NET cache. Every member goes through WebCache, which uses
 * HttpRuntime.Cache, falls back to the current request's cache, and as a last resort uses a new
 * Cache instance.
 */
using System;
using System.Collections;
using System.Web;
using System.Web.Caching;
using Benchmark.Core;

namespace BenchmarkWeb.Application
{
    public class CacheManager : ICache
    {
        public bool Contains(string key)
        {
            return WebCache.Get(key) != null;
        }

        /// <summary>
        /// Null values are skipped. time is the absolute expiry and span the sliding expiry, and
        /// the cache rejects a call that sets both.
        /// </summary>
        public void Insert(string key, object value, DateTime time, TimeSpan span)
        {
            if (value != null)
            {
                WebCache.Insert(key, value, null, time, span);
            }
        }

        /// <summary>
        /// Direct cast: a missing key gives null for reference types but throws for value types.
        /// </summary>
        public T Get<T>(string key)
        {
            return (T)WebCache.Get(key);
        }

        public void Remove(string key)
        {
            WebCache.Remove(key);
        }

        /// <summary>
        /// The indexer stores the value with no expiration, unlike Insert.
        /// </summary>
        public void Update<T>(string key, T value)
        {
            WebCache[key] = value;
        }
        public bool Exists()
        {
            return WebCache != null;
        }
        public void Clear()
        {
            foreach (DictionaryEntry item in WebCache)
            {
                WebCache.Remove(Convert.ToString(item.Key));
            }
        }

        public Cache WebCache
        {
            get
            {
                Cache result = null;
                if (HttpRuntime.Cache != null)
                {
                    result = HttpRuntime.Cache;
                }
                if (result == null)
                {
                    result = HttpContext.Current.Cache;
                }
                return result ?? new Cache();
            }
        }
    }
}
