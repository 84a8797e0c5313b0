using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using Dapper;

namespace Benchmark.Data
{
    /// <summary>
    /// Positional parameter bags for the Dapper calls of the data layer (new ac&lt;int, int&gt;(a, b) and so on):
    /// the values go to the stored procedure's parameters in the order the procedure declares them, so the
    /// caller names none of them. The procedure's parameter names are read from SQL Server.
    /// </summary>
    public abstract class PositionalParameters : SqlMapper.IDynamicParameters
    {
        protected abstract object[] Values { get; }

        public void AddParameters(IDbCommand command, SqlMapper.Identity identity)
        {
            var names = ProcedureParameterNames(command);
            var values = Values;
            for (int i = 0; i < values.Length; i++)
            {
                var p = command.CreateParameter();
                p.ParameterName = i < names.Count ? names[i] : "@p" + i;
                p.Value = values[i] ?? System.DBNull.Value;
                command.Parameters.Add(p);
            }
        }

        /// <summary>
        /// The input parameter names of a stored procedure in declaration order (the return value left out).
        /// </summary>
        private static List<string> ProcedureParameterNames(IDbCommand command)
        {
            var names = new List<string>();
            if (command.CommandType != CommandType.StoredProcedure || !(command.Connection is SqlConnection))
                return names;
            var conn = (SqlConnection)command.Connection;
            bool opened = false;
            if (conn.State == ConnectionState.Closed)
            {
                conn.Open();
                opened = true;
            }
            try
            {
                using (var derive = new SqlCommand(command.CommandText, conn) { CommandType = CommandType.StoredProcedure })
                {
                    SqlCommandBuilder.DeriveParameters(derive);
                    foreach (SqlParameter p in derive.Parameters)
                        if (p.Direction != ParameterDirection.ReturnValue)
                            names.Add(p.ParameterName);
                }
            }
            finally
            {
                // Dapper opens the connection itself after the parameters are added.
                if (opened) conn.Close();
            }
            return names;
        }
    }

    public class al<T1> : PositionalParameters
    {
        public T1 Item1 { get; }
        public al(T1 item1) { Item1 = item1; }
        protected override object[] Values => new object[] { Item1 };
    }

    public class ac<T1, T2> : PositionalParameters
    {
        public T1 Item1 { get; }
        public T2 Item2 { get; }
        public ac(T1 item1, T2 item2) { Item1 = item1; Item2 = item2; }
        protected override object[] Values => new object[] { Item1, Item2 };
    }

    public class ak<T1, T2, T3, T4, T5> : PositionalParameters
    {
        public T1 Item1 { get; }
        public T2 Item2 { get; }
        public T3 Item3 { get; }
        public T4 Item4 { get; }
        public T5 Item5 { get; }
        public ak(T1 item1, T2 item2, T3 item3, T4 item4, T5 item5) { Item1 = item1; Item2 = item2; Item3 = item3; Item4 = item4; Item5 = item5; }
        protected override object[] Values => new object[] { Item1, Item2, Item3, Item4, Item5 };
    }
}
