using System;
using System.Linq;

namespace Benchmark.Core
{
    /// <summary>
    /// The cache contract used by the DAL; entries can have absolute and sliding expiry.
    /// </summary>
    public interface ICache
    {
        /// <summary>
        /// Reports whether key is present.
        /// </summary>
        Boolean Contains(string key);
        /// <summary>
        /// Add a cached item to the cache.
        /// </summary>
        /// <param name="key">A unique key for the cached item.</param>
        /// <param name="value">The cached object.</param>
        /// <param name="time">An absolute cache expiration.</param>
        /// <param name="span">A sliding cache expiration.</param>
        void Insert(string key, object value, DateTime time, TimeSpan span);

        /// <summary>
        /// Retrieves a cached item.
        /// </summary>
        /// <param name="key">A unique key for the cached item.</param>
        T Get<T>(string key);

        /// <summary>
        /// Determines whether a cached item exists.
        /// </summary>
        Boolean Exists();

        /// <summary>
        /// Removes a cached item from the cache.
        /// </summary>
        /// <param name="key">The key of the cached item.</param>
        void Remove(string key);
        /// <summary>
        /// Replaces the value stored under key.
        /// </summary>
        void Update<T>(string key, T value);

        /// <summary>
        /// Removes every entry.
        /// </summary>
        void Clear();
    }
}
