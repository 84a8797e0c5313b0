/*
 * Backs the case-list screens. It runs a stored query into a DataSet and marks which viewer tabs
 * apply, writes a table out as CSV bytes, exports docket images as PDF, and lists case lists and
 * query actions. It also runs a configured action over rows the user picked. Most reads go through
 * BaseBussinessHelper.Execute over the injected repository collections. PerformAction reads column
 * names from the first table of a CaseListResult like the one RunCaseList builds. It then hooks a
 * report delegate so that every report the action prints is merged into one PDF.
 */
using Benchmark.Core;
using System;
using System.Collections.Generic;
using System.Linq;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting;
using System.Data;
using System.IO;
using System.Text;
using WebSupergoo.ABCpdf9;
using Newtonsoft.Json;
using FENRIZA.AppServices.Utility;
// using FENRIZAInterfaces.Common.Utility; (declared nowhere in the suite)
using System.Globalization;

namespace Benchmark.Business
{
    public class CaseLists : BaseBusiness
    {
        private IEnumerable<ICase> _caseRepository;
        private IEnumerable<ICaseDocket> _docketRepository;
        private IEnumerable<ISettings> _settingsRepository;
        private IEnumerable<ICaseList> _caseListRep;
        private IEnumerable<IQuery> _queryRep;
        private CaseDocket _caseDocketService;
        private Settings _settingService;
        /// <summary>
        /// Static, so once filled it is shared by every CaseLists instance in the process; null
        /// means the setting has not been read yet.
        /// </summary>
        private static string _imageWebServiceEndPoint = null;

        public CaseLists(ConnectionInfo connection, IUser user,
          IEnumerable<ICaseDocket> repository,
          IEnumerable<ICase> caseRepository,
          IEnumerable<ISettings> settingsRepository,
          IEnumerable<ICaseList> caseListRep,
          IEnumerable<IQuery> queryRep,
          CaseDocket caseDocketService,
          IEnumerable<ILog> log,
          Settings settingsService,
          ISetting settings,
          ICache cache)
          : base(connection, user, log, settings, cache)
        {
            this._docketRepository = repository;
            this._caseRepository = caseRepository;
            this._settingsRepository = settingsRepository;
            this._caseListRep = caseListRep;
            this._queryRep = queryRep;
            this._caseDocketService = caseDocketService;
            this._settingService = settingsService;
        }

        public string ImageWebServiceEndPoint
        {
            get
            {
                // A null result from the setting leaves the field null, so the lookup runs again
                // on the next get.
                if (_imageWebServiceEndPoint == null)
                {
                    _imageWebServiceEndPoint = this._settingService.AsString("ImageWebServiceEndPoint");
                }
                return _imageWebServiceEndPoint;
            }
        }

        /// <summary>
        /// Builds CSV text with a header line of quoted column names, then one line per row, and
        /// converts it to bytes. With a string column Name and an int column Count, a row (Smith,
        /// 3) gives "Name","Count" and then "Smith",3.
        /// </summary>
        public byte[] ExportCaseList(int tableIndex, DataTable dt)
        {
            var sb = new StringBuilder();
            for (int i = 0; i < dt.Columns.Count; i++)
            {
                if (i != 0) sb.Append(",");
                sb.Append("\"" + dt.Columns[i].ColumnName + "\"");
            }
            sb.AppendLine();
            foreach (DataRow dr in dt.Rows)
            {
                for (int i = 0; i < dt.Columns.Count; i++)
                {
                    if (i != 0) sb.Append(",");
                    // The type name is lowercased so that String and DateTime match the quoted
                    // cases; numbers, booleans and other types are written bare.
                    var type = dt.Columns[i].DataType.Name.ToLower();
                    switch (type)
                    {
                        case "datetime":
                        case "string":
                            sb.Append("\"");
                            sb.Append(dr[dt.Columns[i]].ToString());
                            sb.Append("\"");
                            break;
                        default:
                            sb.Append(dr[dt.Columns[i]].ToString());
                            break;
                    }

                }
                sb.AppendLine();
            }
            return ByteArray.AsByteArray(sb.ToString());
        }

        /// <summary>
        /// Copies the stream in 16 KB chunks until Read returns 0, then returns everything gathered
        /// in memory.
        /// </summary>
        private static byte[] ReadFully(Stream input)
        {
            byte[] buffer = new byte[16 * 1024];
            using (MemoryStream ms = new MemoryStream())
            {
                int read;
                while ((read = input.Read(buffer, 0, buffer.Length)) > 0)
                {
                    ms.Write(buffer, 0, read);
                }
                return ms.ToArray();
            }
        }

        public byte[] PerformAction(string caseIds,int actionId,CaseListResult listResult, string datarows)
        {
            bool hasPages = false;
            using (var g = CreateGlobal())
            using (Doc fullDoc = new Doc())
            {
                fullDoc.SetInfo(0, "License", "ABCPDF-LICENSE-KEY");
                // The delegate runs once for each report the action prints. It renders the report,
                // appends its pages to fullDoc and hands back an empty stream, so output only
                // reaches the caller through the merged document.
                g.SetStreamFromReportAndAutoDocketDelegate(
                    (pCas, pEvent, pQuery, items) => {
                        hasPages = true;
                        var bytes =
                        ReadFully(cRunReport.Print(pCas, pEvent, pQuery, items, g, null, 0, 0, cRunReport.FinalizeConditions.Force));
                        // Logs the size in bytes of each rendered report.
                        WriteLogEntry(new LogEntry { Action = bytes.Length.ToString() });
                        using (Doc reportDoc = new Doc())
                        {
                            reportDoc.SetInfo(0, "License", "ABCPDF-LICENSE-KEY");
                            reportDoc.Read(bytes);
                            fullDoc.Append(reportDoc);
                        }
                        return new MemoryStream();
                    });

                var act = new cAction(g.Database, g);
                act.Load(actionId);
                List<string> columnsList = new List<string>();
                // Only qualified ID columns such as Party.PartyID are kept, meaning the name ends
                // in ID and contains a dot. These become per-row column info for the action.
                foreach (DataColumn column in listResult.Items.Tables[0].Columns)
                {
                    if (column.ColumnName.EndsWith("ID") && column.ColumnName.Contains("."))
                    {
                        columnsList.Add(column.ColumnName);
                    }
                }
                List<FENRIZADataRow> listrows = new List<FENRIZADataRow>();
                // datarows holds JSON objects separated by "|", each deserialized into a
                // FENRIZADataRow with parallel Columns and Values lists.
                string[] s = datarows.Split("|".ToCharArray());
                FENRIZADataRow dr = new FENRIZADataRow();
                foreach (string row in s)
                {
                    listrows.Add((FENRIZADataRow)JsonConvert.DeserializeObject(row, dr.GetType()));
                }
                FENRIZADataRow dataRow = null;
               
                string[] ids = caseIds.Split(',');
                for (int i = 0; i < listrows.Count; i++)
                {
                    dataRow = listrows[i];
                    var caseBus = new cCase(g.Database, g);
                    // Loads the case whose id is in the Values entry at the same index as the
                    // first column named caseid, compared without regard to case.
                    caseBus.Load(Convert.ToInt32(dataRow.Values[dataRow.Columns.Select((x, ind) => CultureInfo.CurrentCulture.CompareInfo.Compare(x,"caseid", CompareOptions.IgnoreCase) == 0 ? ind : -1).Where(x => x >= 0).DefaultIfEmpty(-1).First()]));
                    cActionListInfo info = null;
                    string[] sourceTable = null;
                    int id = 0;
                    cActionColumnInfo columnInfo = null;
                    List<cActionColumnInfo> columnsList1 = new List<cActionColumnInfo>();
                    foreach (string columnStr in columnsList)
                    {
                        // "Party.PartyID" splits into table "Party" and column "PartyID", and the
                        // row's value for that full column name becomes the id.
                        sourceTable = columnStr.Split(".".ToCharArray());
                        id = ElvaRo.Conversion.CIntFromObj(dataRow.Values[dataRow.Columns.IndexOf(columnStr)]);
                        columnInfo = new cActionColumnInfo(columnStr, sourceTable[0], sourceTable[1], id, "");
                        columnsList1.Add(columnInfo);
                    }
                    // Rows with qualified ID columns pass column info to the action; when there
                    // are none, only the case is passed.
                    if(columnsList1.Count > 0)
                    {
                        info = new cActionListInfo(caseBus, columnsList1);
                    }
                    if (info != null)
                    {
                        // The third argument is true only when i equals the number of
                        // comma-separated caseIds minus one. For "5,8,9" that is i = 2.
                        act.PerformAction(info, true, i == (ids.Length - 1) ? true : false);
                    }
                    else
                    {
                        act.PerformAction(caseBus, true, i == (ids.Length - 1) ? true : false);
                    }
                }
                // Returns null when no report was printed, so callers must handle a null result.
                if(hasPages)
                {
                    return fullDoc.GetData();
                }
                else
                {
                    return null;
                }
            }
        }

        /// <summary>
        /// Hands the docket ids and the redaction flag to CaseDocket.GetPdf, always with false as
        /// the third argument.
        /// </summary>
        public byte[] ExportImages(int[] ids, bool redacted = false)
        {
            return this._caseDocketService.GetPdf(ids, redacted, false);
        }

        public Benchmark.Core.CaseLists GetCaseLists()
        {
            // Case lists are fetched for the current user's party.
            return BaseBussinessHelper.Execute(_caseListRep, x => x.GetCaseLists(User.PartyId));
        }

        /// <summary>
        /// Loads the query, runs its text with param, and attaches the query's groupby fields,
        /// matching the field type in any letter case. It also sets tab flags from the result's
        /// column names.
        /// </summary>
        public CaseListResult RunCaseList(int queryId, string caseListName, string[] param)
        {
            var outp = new CaseListResult();
            outp.ListName = caseListName;
            var query = BaseBussinessHelper.Execute(_queryRep, x => x.GetQuery(queryId));
            var ds = BaseBussinessHelper.Execute(_queryRep, x => x.GetDataSet(query.QueryText, param));
            outp.GroupBy = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetQueryFieldsForReport(queryId))
              .Where(x => x.FieldType.ToLower() == "groupby").Select(x => new CaseListGroupBy { FieldName = x.FieldName }).ToList();
            foreach (DataTable ctbl in ds.Tables)
            {
                foreach (DataColumn c in ctbl.Columns)
                {
                    // A substring match, so any column name containing caseid, such as
                    // Case.CaseID, turns on the summary and template tabs. Flags are only ever set
                    // to true here.
                    if (CultureInfo.CurrentCulture.CompareInfo.IndexOf(c.ColumnName, "caseid", CompareOptions.IgnoreCase) >= 0)
                    {
                        outp.Tabs.CaseSummary = true;
                        outp.Tabs.DocumentTemplate = true;
                    }
                        
                    // Any column whose name contains casedocketid enables the image viewer tab.
                    if (CultureInfo.CurrentCulture.CompareInfo.IndexOf(c.ColumnName, "casedocketid", CompareOptions.IgnoreCase) >= 0)
                    {
                        outp.Tabs.ImageViewer = true;
                    }
                        
                }
            }
            outp.Items = ds;
            return outp;
        }

        public QueryListActions GetQueryListActions(int queryId)
        {
            // Returns the actions configured for the query, as used by PerformAction's actionId.
            return BaseBussinessHelper.Execute(_queryRep, x => x.GetQueryListActionsForQuery(queryId));
        }
    }

    /// <summary>
    /// A row as posted from the client, where Values[i] is the text value of Columns[i].
    /// </summary>
    public class FENRIZADataRow {
        public List<string> Columns = new List<string>();
        public List<string> Values = new List<string>();
    }
}
