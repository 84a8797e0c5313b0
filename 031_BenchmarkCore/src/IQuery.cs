/*
 * Contract for running caller-supplied SQL and for loading saved queries by id or key. GetDataSet,
 * GetDataTable and GetDataTableSP take parameters as a string array, while GetQueries takes a
 * List<string>.
 */
using System.Collections.Generic;
using System.Data;
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface IQuery : IDAL
	{
		QueryListActions GetQueryListActionsForQuery(int queryid);

		int IsQuerySaveHeaderTemplate(int id);

		DataSet GetDataSet(string sql, string[] param);

		DataTable GetDataTable(string sql, string[] param);

		DataTable GetDataTableSP(string sql, string[] param);

		Queries GetQueries(string sql, List<string> paramList);

		Query GetQueryByKey(string key);

		Query GetQuery(int id);
	}
}
