/*
 * Adapts the ASP.NET session of the current request to the ISession interface. Every member goes
 * through the WebSession property, which yields null when there is no HttpContext. Exists reports
 * that case, and the indexer routes reads to Get and writes to Update.
 */
using System.Web;
using System.Web.SessionState;

using Benchmark.Core;

namespace BenchmarkWeb.Application
{
    public class SessionManager : ISession
    {

        /// <summary>
        /// An item whose stored value is null counts as absent.
        /// </summary>
        public bool Contains(string key) => (this.WebSession[key] != null);

        /// <summary>
        /// Null values are skipped, so Insert never stores null. Add replaces any existing item
        /// under the same key.
        /// </summary>
        public void Insert(string key, object value)
        {
            if (value != null)
                this.WebSession.Add(key, value);
        }

        public T Get<T>(string key)
        {
            return ((T) this.WebSession[key]);
        }

        public object Get(string key)
        {
            return this.WebSession[key];
        }

        public void Remove(string key)
        {
            this.WebSession.Remove(key);
        }

        public void Update<T>(string key, T value)
        {
            this.WebSession[key] = value;
        }

        public bool Exists()
        {
            return this.WebSession != null;
        }

        public void Abandon()
        {
            this.WebSession.Abandon();
        }

        public void Clear()
        {
            this.WebSession.Clear();
        }

        public HttpSessionState WebSession
        {
            get
            {
                if (HttpContext.Current != null)
                    return HttpContext.Current.Session;
                return null;
            }
        }

        public int Timeout
        {
            get { return WebSession.Timeout; }
            set { WebSession.Timeout = value; }
        }

        public object this[string key]
        {
            get { return this.Get(key); }
            set { this.Update(key, value); }
        }
    }
}
