/*
 * Loads saved query definitions and runs query text through the injected IQuery collection via
 * BaseBussinessHelper.Execute. GetCasePrintQueries fetches case report queries marked for the web
 * and keeps only the ones the user's access rights allow. GetQuery loads one definition by id, and
 * ExecuteQuery returns raw results as a DataTable.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using Benchmark.Core;

namespace Benchmark.Business
{
    public class Query : BaseBusiness
    {
        private IEnumerable<IQuery> _queryRep;

        public Query(ConnectionInfo connection, IUser user, IEnumerable<ILog> log, IEnumerable<IQuery> queryRep, ISetting settings, ICache cache) :
            base(connection, user, log, settings, cache)
        {
            _queryRep = queryRep;
        }

        public Queries GetCasePrintQueries()
        {
            Queries queries = new Queries();

            // The WHERE clause treats NULL as 0 in both ISNULL checks: a row passes only if
            // WordForm is not 1 and ShowOnWeb is 1. Results come back ordered by QueryGroup.
            string sql = "SELECT QueryID,\r\n" +
                "                        QueryText,\r\n" +
                "                        QueryKey,\r\n" +
                "                        QueryGroup,\r\n" +
                "                        QueryType,\r\n" +
                "                        Description,\r\n" +
                "                        Printer,\r\n" +
                "                        ProgramControl,\r\n" +
                "                        AccessRightName,\r\n" +
                "                        ShowOnWeb\r\n" +
                "                        FROM tblQuery\r\n" +
                "                            WHERE QueryType = @QueryType AND ProgramControl = @ProgramControl AND ISNULL(WordForm,0) <> 1 AND ISNULL(ShowOnWeb,0) = 1\r\n" +
                "                                ORDER BY QueryGroup";
            // Each parameter is a single "@Name|Value" string, for example "@QueryType|Report",
            // and GetQueries receives them in that form.
            List<string> paramList = new List<string>();
            paramList.Add(string.Format("@{0}|{1}", "QueryType", "Report"));
            paramList.Add(string.Format("@{0}|{1}", "ProgramControl", "Case"));

            var results = BaseBussinessHelper.Execute<IQuery, Queries>(_queryRep, x => x.GetQueries(sql, paramList));
            // Filtering keeps the SQL ordering and silently drops any item whose AccessRightName
            // the user cannot access.
            foreach (var item in results)
            {
                if (User.CanAccess(item.AccessRightName))
                    queries.Add(item);
            }

            return queries;
        }
        public Benchmark.Core.Query GetQuery(int queryID)
        {
            // The new instance is replaced by the Execute result on the next line.
            Benchmark.Core.Query query = new Benchmark.Core.Query();
            query = BaseBussinessHelper.Execute<IQuery, Benchmark.Core.Query>(_queryRep, x => x.GetQuery(queryID));

            return query;
        }

        public DataTable ExecuteQuery(string queryText)
        {
            DataTable dt = null;
            // Passes an empty parameter array, so the text runs without bound parameters. The
            // returned table must be non-null for the TableName assignment.
            dt = BaseBussinessHelper.Execute<IQuery, DataTable>(_queryRep, x => x.GetDataTable(queryText, new string[0]));
            dt.TableName = "results";
            return dt;
        }

    }
}
