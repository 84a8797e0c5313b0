/*
 * Contract for web and e-file logs, which creates and updates entries and searches them with
 * caller-built SQL text and a list of string parameters. CreateEntry returns a LogEntry, while
 * CreateEFileEntry returns nothing.
 */
using System.Collections.Generic;
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface ILog : IDAL
	{
		void CreateEFileEntry(EFileLogEntry e);
		LogEntry CreateEntry(LogEntry e);
		EFileLogSearchResults EFileLogSearch(string sql, List<string> paramList);
		WebLogSearchResults Search(string sql, List<string> paramList);
		void UpdateEFileEntry(EFileLogEntry e);
		void UpdateEntry(LogEntry e);
	}
}
