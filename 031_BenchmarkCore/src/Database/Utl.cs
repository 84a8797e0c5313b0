/*
 * Extension methods map DbDataReader rows to objects or read single named columns. Each method
 * swallows every exception and returns a fallback value instead of throwing. The object mappers
 * create a row builder once and reuse it for each row, while the column readers convert one value
 * from the current row.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using FENRIZA.Shared;

namespace Benchmark.Core.Database
{
    public static class Utl
    {
        /// <summary>
        /// Reads at most the first row. It returns a fresh new T() when the reader is null, has no
        /// rows, or any step throws. A throw before Close skips closing even when close is true.
        /// </summary>
        public static T ReaderToCoreObject<T>(this System.Data.Common.DbDataReader reader, bool close = true) where T : new()
        {
            var ret = new T();
            try
            {
                if (reader != null)
                {
	                var builder = DynamicBuilder<T>.CreateBuilder(reader);
	                if (reader.Read())
	                {
		                ret = builder.Build(reader);
	                }
	                if (close)
						reader.Close();
                }
            }
            catch
            {
            }
            return ret;
        }

		/// <summary>
		/// Adds one built item per row. If a row throws, the items added so far are returned and
		/// the reader is left open.
		/// </summary>
		public static R ReaderToCoreObjectCollection<R, T>(this System.Data.Common.DbDataReader reader, bool close = true)
			where R : IList<T>, new()
		{
			var ret = new R();
			try
			{
				if (reader != null)
				{
					var builder = DynamicBuilder<T>.CreateBuilder(reader);
					while (reader.Read())
					{
						ret.Add(builder.Build(reader));
					}
					if (close)
						reader.Close();
				}
			}
			catch
			{
			}
			return ret;
		}

        /// <summary>
        /// A missing column gives null, and a DBNull column gives an empty string through
        /// Convert.ToString.
        /// </summary>
        public static string ReadString(this System.Data.Common.DbDataReader reader, string name)
        {
            string ret = null;
            try
            {
                if (reader != null)
                {
                    ret = Convert.ToString(reader[name]);
                }
            }
            catch
            {
            }
            return ret;
        }

        /// <summary>
        /// DBNull or an unconvertible value throws inside Convert and yields DateTime.MinValue.
        /// </summary>
        public static DateTime ReadDateTime(this System.Data.Common.DbDataReader reader, string name)
        {
            var ret = DateTime.MinValue;
            try
            {
                if (reader != null)
                {
                    ret = Convert.ToDateTime(reader[name]);
                }
            }
            catch
            {
            }
            return ret;
        }

        /// <summary>
        /// DBNull or a missing column yields 0, which cannot be told apart from a stored zero.
        /// </summary>
        public static int ReadInt32(this System.Data.Common.DbDataReader reader, string name)
        {
            var ret = 0;
            try
            {
                if (reader != null)
                {
                    ret = Convert.ToInt32(reader[name]);
                }
            }
            catch
            {
            }
            return ret;
        }

        /// <summary>
        /// The as-cast gives null for DBNull or for any value that is not a byte[].
        /// </summary>
        public static byte[] ReadBytes(this System.Data.Common.DbDataReader reader, string name)
        {
            byte[] ret = null;
            try
            {
                if (reader != null)
                {
                    ret = reader[name] as byte[];
                }
            }
            catch
            {
            }
            return ret;
        }
    }
}
