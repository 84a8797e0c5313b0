/*
 * Provides an abstract data-access base that runs stored procedures through Dapper or, when
 * settings allow, hands work to a benchmark data-service client. Each query method opens its own
 * SqlConnection from the inherited connection info, applies its command timeout and disposes the
 * connection before returning. The data-service methods build a client from the configured URL and
 * current user, and signal by their result whether the service was used.
 */
using Benchmark.Core;
using Benchmark.Core.Database;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Dapper;
using System;

namespace Benchmark.Data
{
    public abstract class baseDal : dalBase
    {
        public override Options Option => Options.BENCHMARK;
        public IUser User => _user;

        public baseDal(ConnectionInfo conn, Core.IUser user, Core.ICache cache) : base(conn, user, cache)
        {
        }

        public void Exec(string query, object pars = null)
        {
            using (var c = new SqlConnection(_conn.ConnectionString))
            {
                c.Execute(query, pars, null, _conn.CommandTimeout, System.Data.CommandType.StoredProcedure);
            }
        }

        public R Get<R, T>(string query, object pars = null)
        {
            using (var c = new SqlConnection(_conn.ConnectionString))
            {
                // The buffered IEnumerable<T> is passed to R's constructor, so R needs one
                // accepting it, such as List<T>.
                return (R)Activator.CreateInstance(typeof(R), c.Query<T>(query, pars, null, true, _conn.CommandTimeout, System.Data.CommandType.StoredProcedure));
            }
        }

        public T Get<T>(string query, object pars = null)
        {
            using (var c = new SqlConnection(_conn.ConnectionString))
            {
                // Buffering reads every row before the connection closes, and an empty result
                // returns default(T).
                return c.Query<T>(query, pars, null, true, _conn.CommandTimeout, System.Data.CommandType.StoredProcedure).FirstOrDefault();
            }
        }

        public List<T> GetList<T>(string query, object pars = null)
        {
            using (var c = new SqlConnection(_conn.ConnectionString))
            {
                return c.Query<T>(query, pars, null, true, _conn.CommandTimeout, System.Data.CommandType.StoredProcedure).ToList();
            }
        }
        public bool ExecuteDataService(Action<BenchmarkDataServiceClass> action)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                action.Invoke(new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user));
                // True means the action ran, and false means it was never invoked.
                return true;
            }
            return false;
        }

        public T GetDataService<T>(Func<BenchmarkDataServiceClass, T> action)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                return action.Invoke(new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user));
            }
            // A service result equal to default(T), such as null or 0, cannot be told apart from
            // this.
            return default(T);
        }
    }

    public static class BenchmarkDataServiceClassHelper
    {
        public static System.ComponentModel.BindingList<T> ToBindingList<T>(this List<T> list)
        {
            return new System.ComponentModel.BindingList<T>(list);
        }
    }
}
