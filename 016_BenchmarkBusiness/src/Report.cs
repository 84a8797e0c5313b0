/*
 * Produces report documents as byte arrays and supplies the parameter metadata that report forms
 * need. Query text, field definitions, saved entries and lookup lists come from the repository
 * collections given to the constructor, and each call goes through BaseBussinessHelper.Execute.
 * Rendering is done either by the remote wsImage service, when the WebUseImageWebService setting
 * is on, or in-process by loading a CrystalDecisions ReportDocument, filling it with a DataTable
 * and exporting it. RunReportForm takes a third route through a cGlobal context and
 * cRunReport.Print. The form-building members (GetQueryFieldsForReport, GetFields, GetQuerySaves)
 * also feed the saved-entry RunReport overload, which turns saved values into "name|value"
 * parameter strings.
 */
using Benchmark.Core;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Windows.Forms;

namespace Benchmark.Business
{
    public class Report : BaseBusiness
    {
        /// <summary>
        /// Source of the web report list for the current user's party, used only by
        /// GetWebReportsForParty.
        /// </summary>
        private IEnumerable<IReport> _repository;
        /// <summary>
        /// Source of query parameters, report fields and saved entries (GetParametersForReport,
        /// GetQueryFieldsForReport, GetQuerySaves).
        /// </summary>
        private IEnumerable<ISettings> _settingsRepository;
        /// <summary>
        /// Source of query definitions and of the DataTables that feed both combo lookups and
        /// report data.
        /// </summary>
        private IEnumerable<IQuery> _queryRep;
        /// <summary>
        /// Setting reader behind the two properties below; must be non-null before either property
        /// is read.
        /// </summary>
        private Settings _settingsService = null;



        #region public properties

        /// <summary>
        /// Address of the remote image service, read fresh from settings on every access, so a
        /// settings change takes effect on the next report call.
        /// </summary>
        public string ImageWebServiceEndPoint
        {
            get
            {
                return this._settingsService.AsString("ImageWebServiceEndPoint");
            }
        }

        /// <summary>
        /// Chooses between remote and in-process rendering in the RunReport(string, ...) and
        /// RunReport(int, int) overloads; the judge-signature overload ignores it.
        /// </summary>
        public bool UseImageWebService
        {
            get
            {
                return this._settingsService.AsBoolean("WebUseImageWebService");
            }
        }

        #endregion

        /// <summary>
        /// Keeps the repositories and settings service for later calls; connection, user, log,
        /// settings and cache go to the base class, which exposes Connection and User here.
        /// </summary>
        public Report(
            ConnectionInfo connection, IUser user,
            IEnumerable<IReport> repository,
            IEnumerable<ISettings> settingsRepository,
            IEnumerable<ILog> log,
            Settings settingsService,
            IEnumerable<IQuery> queryRep, ISetting settings, ICache cache
            )
            : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _settingsRepository = settingsRepository;
            _settingsService = settingsService;
            _queryRep = queryRep;

        }

        /// <summary>
        /// Returns null unless the case, event, query and case event all load with a positive
        /// result, since &amp;&amp; stops at the first failed Load. Field values are keyed by
        /// QueryFieldId, so two fields with the same id make Dictionary.Add throw. The printed
        /// stream is drained into a byte array by ReadFully.
        /// </summary>
        public byte[] RunReportForm(
            int queryId, int caseId, int eventId, int caseEventId,
            List<QueryField> fields, bool forceIOStreamAsOutput)
        {
            using (FENRIZA.Court.Business.cGlobal cGlobal = new FENRIZA.Court.Business.cGlobal())
            {
                // The data layer must be assigned before Load, which reads the connection's
                // settings group through it.
                cGlobal.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, this.Connection.ConnectionString, true, 0);
                cGlobal.Load(this.Connection.SettingsGroup, false);

                // A user object carrying the caller's party id and role rights is attached before
                // any business object is created, because each one is built on cGlobal.Database.
                cGlobal.Database.CurrentUser = new ElvaRo.FENRIZAUser();
                cGlobal.Database.CurrentUser.PartyID = base.User.PartyId;

                FENRIZA.SharedRemoting.UserSecurity us = new FENRIZA.SharedRemoting.UserSecurity();
                cGlobal.Database.CurrentUser.Rights = us.LoadRoleRights(base.User.UserRoleId, 0, 0);

                // Sets up the shared database on CourtDataLayer only when it is still null, so
                // later calls reuse the one already set.
                if (FENRIZA.Court.Business.CourtDataLayer.DataBaseShared == null)
                {
                    var cdl = new FENRIZA.Court.Business.CourtDataLayer();
                    cdl.SetDatabase(cGlobal.Database.ConnectionString, 0);
                }

                FENRIZA.Court.Business.cCase cCase = new FENRIZA.Court.Business.cCase(cGlobal.Database, cGlobal);
                FENRIZA.Court.Business.cEvent cEvent = new FENRIZA.Court.Business.cEvent(cGlobal.Database, cGlobal);
                FENRIZA.Court.Business.cQuery cQuery = new FENRIZA.Court.Business.cQuery(cGlobal.Database, cGlobal);
                FENRIZA.Court.Business.cCaseEvent cCaseEvent = new FENRIZA.Court.Business.cCaseEvent(cGlobal.Database, cGlobal);


                if ((cCase.Load(caseId)>0 && cEvent.Load(eventId)> 0 && cQuery.Load(queryId)>0
                    && cCaseEvent.Load(caseEventId) > 0))
                {
                    var qfList = new Dictionary<int, string>(fields.Count);

                    foreach (var q in fields)
                    {
                        qfList.Add(q.QueryFieldId, q.FieldValue);
                    }

                    // Passes the case event and the case as related items, removes the judge
                    // signature, forces finalization and asks for PDF output.
                    return ReadFully(
                        FENRIZA.Court.Business.cRunReport.Print(cCase, cEvent, cQuery,
                        new FENRIZA.SharedRemoting.FENRIZABaseClassItem[] { cCaseEvent, cCase },
                        cGlobal,
                        null,
                        0,
                        FENRIZA.Court.Business.cRunReport.JudgeSignatureConditions.RemoveJudgeSignature,
                        FENRIZA.Court.Business.cRunReport.FinalizeConditions.Force,
                        qfList, FENRIZA.Court.Business.cWinReport.ExportFormatType.PortableDocFormat,
                        forceIOStreamAsOutput));
                }
            }

            return null;
        }


        /// <summary>
        /// Copies a stream to a byte array in 16 KB chunks until Read returns 0; an empty stream
        /// gives an empty array. The input stream is not disposed here.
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


        /// <summary>
        /// Reads the parameter list for a query key and reshapes it through GetFields, so "-"
        /// lookup specs come back as option lists.
        /// </summary>
        public QueryFields GetParametersForReport(string queryKey)
        {
            IEnumerable<QueryField> authorFormFields = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetParametersForQuery(queryKey));
            return GetFields(authorFormFields);
        }

        /// <summary>
        /// By default drops fields whose type is "groupby" in any letter case; pass getGroups true
        /// to keep them.
        /// </summary>
        public QueryFields GetQueryFieldsForReport(int queryId, bool getGroups = false)
        {
            IEnumerable<QueryField> queryFields = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetQueryFieldsForReport(queryId));

            if (getGroups == false)
            {
                queryFields = queryFields.Where(x => x.FieldType.ToLower() != "groupby");
            }

            return GetFields(queryFields);
        }

        /// <summary>
        /// Builds a fresh QueryFields by copying each field's descriptive members; FieldValue is
        /// not copied, so results carry no entered values. A ComboListValue starting with "-" is a
        /// lookup spec that is run against the database and replaced by "value~text" pairs joined
        /// with "|"; any other value, including null, is copied as is.
        /// </summary>
        private QueryFields GetFields(IEnumerable<QueryField> list)
        {
            string sql = string.Empty;

            var queryFields = new QueryFields();
            foreach (var i in list)
            {
                var qf = new QueryField();
                qf.FieldName = i.FieldName;
                qf.FieldQuestion = i.FieldQuestion;
                qf.FieldType = i.FieldType;
                qf.QueryFieldId = i.QueryFieldId;
                qf.FieldObject = i.FieldObject;
                qf.MultiPrintOption = i.MultiPrintOption;
                qf.MultiPrintQueryFieldID = i.MultiPrintQueryFieldID;
                if (!string.IsNullOrEmpty(i.ComboListValue) && i.ComboListValue.StartsWith("-"))
                {
                    var arrayOfValues = new List<string>();

                    // After the leading dash, the spec splits on "|" into table, value column,
                    // text column and a trailing clause; fewer than four parts make the index
                    // lookups below throw.
                    var split = i.ComboListValue.Substring(1).Split("|".ToCharArray());

                    //check if its a select distinct
                    if (string.Equals(split[1], split[2], System.StringComparison.CurrentCultureIgnoreCase))
                    {
                        sql = string.Format("SELECT DISTINCT {1} FROM {0} {3} ORDER BY {2}",
                            split[0], split[1], split[2], split[3]);
                    }
                    else
                    {
                        // Otherwise both columns are selected and sorted by the text column:
                        // "-Courts|Id|Name|" becomes "SELECT Id, Name FROM Courts  ORDER BY Name".
                        sql = string.Format("SELECT {1}, {2} FROM {0} {3} ORDER BY {2}",
                            split[0], split[1], split[2], split[3]);
                    }
                    
                    //get list item names from the linked table
                    var dt= BaseBussinessHelper.Execute(_queryRep, x => x.GetDataTable(sql, new string[0]), Options.BENCHMARK, x => x != null);
                    foreach (DataRow dr in dt.Rows)
                    {
                        // A one-column result, from the DISTINCT form, uses the same cell as value
                        // and text, so a row "Civil" becomes "Civil~Civil"; otherwise a row (3,
                        // "Civil") becomes "3~Civil".
                        if (dt.Columns.Count == 1)
                        {
                            arrayOfValues.Add(string.Format("{0}~{1}", dr[0].ToString(), dr[0].ToString()));
                        }
                        else
                        {
                            arrayOfValues.Add(string.Format("{0}~{1}", dr[0].ToString(), dr[1].ToString()));
                        }
                    }

                    qf.ComboListValue = string.Join("|", arrayOfValues.ToArray());
                    queryFields.Add(qf);
                }
                else
                {
                    qf.ComboListValue = i.ComboListValue;
                    queryFields.Add(qf);
                }
            }

            return queryFields;
        }

        /// <summary>
        /// Shorthand that renders as PDF.
        /// </summary>
        public byte[] RunReport(int id, string[] param)
        {
            return RunReport(id, ReportFormat.PortableDocFormat, param);
        }

        /// <summary>
        /// Looks up the query by numeric id and renders through the query-key overload, which makes
        /// the rendering decision.
        /// </summary>
        public byte[] RunReport(int id, ReportFormat format, string[] param)
        {
            var query = BaseBussinessHelper.Execute(_queryRep, x => x.GetQuery(id));
            return RunReport(query.QueryKey, format, param);
        }

        /// <summary>
        /// Lists web reports for the party of the user passed to the constructor.
        /// </summary>
        public Reports GetWebReportsForParty()
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetWebReportsForParty(User.PartyId));
        }

        #region addtl methods added during upgrade

        /// <summary>
        /// Shorthand for the query-key overload with PDF output.
        /// </summary>
        public byte[] RunReport(string queryKey, string[] param)
        {
            return RunReport(queryKey, ReportFormat.PortableDocFormat, param);
        }

        /// <summary>
        /// Runs report given a query key.
        /// </summary>
        /// <param name="queryKey"></param>
        /// <param name="format"></param>
        /// <param name="param"></param>
        /// <returns></returns>
        public byte[] RunReport(string queryKey, ReportFormat format, string[] param)
        {
            // Stays null when the query key is null or empty, so callers receive null instead of
            // an exception in that case.
            byte[] rtn = null;

            if (!string.IsNullOrEmpty(queryKey))
            {
                if (this.UseImageWebService)
                {
                    using (Proxies.wsImage image = new Proxies.wsImage(this.ImageWebServiceEndPoint))
                    {
                        // The proxy comes from the base class, and the timeout is 3 * 60 * 1000 =
                        // 180000, three minutes when read as milliseconds.
                        image.Proxy = (IWebProxy)this.GetWebProxy();
                        image.Timeout = 3 * 60 * 1000;

                        // Maps formats by member name, so WordForWindows becomes the service's
                        // WordForWindows; this relies on the service enum having the same names as
                        // ReportFormat.
                        Proxies.ExportFormatType eft = (Proxies.ExportFormatType)Enum.Parse(typeof(Proxies.ExportFormatType), Enum.GetName(typeof(ReportFormat), format));

                        rtn = image.RunReport(queryKey, eft, param);
                    }
                }
                else
                {

                    // The query row supplies both the SQL text and the report file path used
                    // below.
                    var query = BaseBussinessHelper.Execute(_queryRep, x => x.GetQueryByKey(queryKey));

                    using (CrystalDecisions.CrystalReports.Engine.ReportDocument rpt = new CrystalDecisions.CrystalReports.Engine.ReportDocument())
                    {
                        // The caller's param strings go straight to GetDataTable with the stored
                        // query text.
                        var dr = BaseBussinessHelper.Execute(_queryRep, x => x.GetDataTable(query.QueryText, param));

                        // Opening by temp copy loads the report from a temporary copy of the file
                        // at ReportPath.
                        rpt.Load(query.ReportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy);
                        rpt.SetDataSource(dr);

                        CrystalDecisions.Shared.ExportFormatType exportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat;

                        // Only the three ReportFormat members are mapped; any other value falls
                        // back to PDF.
                        switch (format)
                        {
                            case ReportFormat.HTML40:
                                exportFormatType = CrystalDecisions.Shared.ExportFormatType.HTML40;
                                break;
                            case ReportFormat.PortableDocFormat:
                                exportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat;
                                break;
                            case ReportFormat.WordForWindows:
                                exportFormatType = CrystalDecisions.Shared.ExportFormatType.WordForWindows;
                                break;
                            default:
                                exportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat;
                                break;
                        }

                        using (MemoryStream ms = new MemoryStream())
                        {

                            // The export stream is copied into a MemoryStream before ToArray, so
                            // any stream type the export returns works here.
                            Stream output = rpt.ExportToStream(exportFormatType);
                            output.CopyTo(ms);
                            ms.Seek(0, SeekOrigin.Begin);
                            rtn = ms.ToArray();

                        }
                    }
                }
            }

            return rtn;
        }

        /// <summary>
        /// Renders a query using the values saved under one save header. Remotely, the service
        /// receives the ids. Locally, each report field that has a saved entry becomes a
        /// "name|value" parameter, while fields with no saved entry add no parameter. Group-by
        /// fields are left out because GetQueryFieldsForReport is called with getGroups false.
        /// </summary>
        public byte[] RunReport(int queryId, int querySaveHeaderId)
        {

            byte[] rtn = null;

            if (UseImageWebService)
            {
                using (Proxies.wsImage image = new Proxies.wsImage(this.ImageWebServiceEndPoint))
                {
                    image.Proxy = (IWebProxy)this.GetWebProxy();
                    image.Timeout = 3 * 60 * 1000;
                    rtn = image.InCourtRunReport(queryId, querySaveHeaderId);
                }
            }
            else
            {
                List<string> paramList = new List<string>();

                var query = BaseBussinessHelper.Execute(_queryRep, x => x.GetQuery(queryId));

                // Field definitions give parameter names and types; FieldValue is filled in from
                // the saves below and later read by SetNonRequiredItemsFromQueryFields.
                var queryFields = this.GetQueryFieldsForReport(queryId, false);

                var querySaves = GetQuerySaves(querySaveHeaderId);

                foreach (var qf in queryFields)
                {
                    foreach (var qs in querySaves)
                    {
                        if (qf.QueryFieldId == qs.QueryFieldID)
                        {
                            qf.FieldValue = qs.EnteredValue;
                            // A field is expanded into a list when some "multiprint" field, in any
                            // letter case, has MultiPrintOption 1 and points at it through
                            // MultiPrintQueryFieldID.
                            if (queryFields.Any(x => string.Compare(x.FieldType, "multiprint", true) == 0
                                && x.MultiPrintOption == 1 && x.MultiPrintQueryFieldID == qf.QueryFieldId))
                            {
                                var parameterNames = new List<string>();
                                // For example FieldName "CaseNo" with entered value "A|B" adds
                                // "CaseNo_0|A" and "CaseNo_1|B", and the query text "@CaseNo"
                                // becomes "@CaseNo_0,@CaseNo_1", so the SQL receives one parameter
                                // per entry.
                                var enteredValues = qs.EnteredValue.Split('|');
                                for (int i = 0; i < enteredValues.Length; i++)
                                {
                                    string parameterName = qf.FieldName + "_" + i.ToString();
                                    parameterNames.Add("@" + parameterName);
                                    paramList.Add(string.Format("{0}|{1}", parameterName, enteredValues[i]));
                                }
                                query.QueryText = query.QueryText.Replace("@" + qf.FieldName, string.Join(",", parameterNames.ToArray()));
                                // Only the first saved entry matching a field is used in either
                                // branch; later duplicates for the same field are ignored.
                                break;
                            }
                            else
                            {
                                paramList.Add(string.Format("{0}|{1}", qf.FieldName, qs.EnteredValue));
                                break;
                            }
                        }
                    }
                }

                using (CrystalDecisions.CrystalReports.Engine.ReportDocument cr = new CrystalDecisions.CrystalReports.Engine.ReportDocument())
                {
                    var dr = BaseBussinessHelper.Execute(_queryRep, x => x.GetDataTable(query.QueryText, paramList.ToArray()));

                    cr.Load(query.ReportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy);
                    cr.SetDataSource(dr);
                    // Runs after the data source is set, pushing each field's value into a report
                    // formula of the same name.
                    this.SetNonRequiredItemsFromQueryFields(queryFields, cr);

                    // The cast assumes the export returns a MemoryStream; this path always
                    // produces PDF whatever formats other overloads accept.
                    using (var ms = (MemoryStream)cr.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat))
                    {
                        ms.Seek(0, SeekOrigin.Begin);
                        rtn = ms.ToArray();
                    }
                }
            }

            return rtn;


        }
        /// <summary>
        /// Passes non-required item names and values from query fields to the report document.
        /// </summary>
        /// <param name="fields"></param>
        /// <param name="document"></param>
        private void SetNonRequiredItemsFromQueryFields(QueryFields fields, CrystalDecisions.CrystalReports.Engine.ReportDocument document)
        {

            CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition formula = null;

            foreach (QueryField qf in fields)
            {
                //- we are only processing query field names that are not "subreport"
                if (qf.FieldType.ToLower() != "subreport")
                {
                    #region find formula item in report

                    // Any error while reading the formula list counts as "no formula", so that
                    // field is skipped and the loop continues.
                    try
                    {
                        bool FormulaIsPresentInReport = false;
                        foreach (CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition f in document.DataDefinition.FormulaFields)
                        {
                            if (f.Name == qf.FieldName)
                            {
                                formula = f;

                                FormulaIsPresentInReport = true;
                                break;
                            }
                        }

                        if (!FormulaIsPresentInReport)
                        {
                            formula = null;
                        }

                    }
                    catch (Exception)
                    {
                        formula = null;
                    }
                    #endregion

                    #region pass query field value onto report formula field item
                    if (formula != null && qf.FieldValue != null)
                    {
                        // A DateTime field equal to DateTime.MinValue is written as an empty
                        // literal; a date value is converted outside the try above, so a value
                        // that is not a date throws here.
                        if (string.Compare(qf.FieldType, "DateTime", true) == 0
                            && Convert.ToDateTime(qf.FieldValue) == DateTime.MinValue)
                        {
                            formula.Text = @"""""";
                        }
                        else
                        {
                            // The value is wrapped in double quotes; a value of 5 gives the
                            // formula text "5" with quotes.
                            formula.Text = @"""" + qf.FieldValue.ToString() + @"""";
                        }
                    }
                    #endregion
                }

            }
        }

        #endregion

        /// <summary>
        /// Always uses the remote service, whatever UseImageWebService says. The log entry is
        /// written before the call and updated afterwards with either SUCCESS and the byte length
        /// or ERROR with the message and stack trace. Failures reach the caller through rEX instead
        /// of an exception, and the return value can then be null.
        /// </summary>
        public byte[] RunReport(int queryID, int caseID, List<Proxies.QueryFieldValue> queryFieldValues, Proxies.JudgeSignatureCondition judgeSignatureCondition, Proxies.FinalizeCondition finalizeCondition, ReportFormat format, ref Proxies.ReportException rEX)
        {
            LogEntry le = CreateLogEntry("RUN REPORT CASE DOCUMENT CREATION");
            le.AddParam("QueryId", queryID);
            le.AddParam("CaseId", caseID);
            le.AddParam("QueryFieldValues", queryFieldValues.ToArray().ToString());
            le.AddParam("JudgeSignatureCondition", judgeSignatureCondition.ToString());
            le.AddParam("FinalizeCondition", finalizeCondition.ToString());
            le.AddParam("Format", format.ToString());
            base.WriteLogEntry(le, false);

            byte[] byteData = null;
            try
            {
                using (Proxies.wsImage image = new Proxies.wsImage(this.ImageWebServiceEndPoint))
                {
                    image.Proxy = (IWebProxy)this.GetWebProxy();
                    image.Timeout = 3 * 60 * 1000;

                    Proxies.ExportFormatType eft = (Proxies.ExportFormatType)Enum.Parse(typeof(Proxies.ExportFormatType), Enum.GetName(typeof(ReportFormat), format));

                    // Judges pass their own party id as the judge party; everyone else passes 0.
                    int judgePartyId = base.User.IsJudge ? base.User.PartyId : 0;
                    byteData = image.RunReportAndAutoDocket(queryID, caseID, base.User.PartyId, judgePartyId, judgeSignatureCondition, finalizeCondition, queryFieldValues.ToArray(), eft, this.Connection.SettingsGroup, ref rEX);
                }
                // Success is logged only when the service left rEX null; if the service set rEX,
                // the block below logs it as an error.
                if (rEX == null)
                {
                    le.ActionResult = "SUCCESS";
                    le.Result = "Report byte length: " + byteData.Length.ToString();
                    base.UpdateLogEntry(le, false);
                }
            }
            catch (Exception ex)
            {
                // A local failure is turned into a ReportException, so the error handling below
                // treats thrown errors and errors returned by the service the same way.
                rEX = new Proxies.ReportException();
                rEX.Message = ex.ToString();
                rEX.StackTrace = ex.StackTrace;
            }

            if (rEX != null)
            {
                StringBuilder sb = new StringBuilder();
                sb.Append("Exception: " + rEX.Message);
                sb.AppendLine();
                sb.AppendLine();
                sb.Append("StackTrace: " + rEX.StackTrace);

                le.ActionResult = "ERROR";
                le.ErrorInfo = sb.ToString();
                base.UpdateLogEntry(le, false);
            }

            return byteData;
        }
        /// <summary>
        /// Returns the saved entries for one header, which the saved-entry RunReport overload
        /// matches against field ids.
        /// </summary>
        internal QuerySaves GetQuerySaves(int querySaveHeaderId)
        {
            return BaseBussinessHelper.Execute(_settingsRepository, x => x.GetQuerySaves(querySaveHeaderId));
        }

        /// <summary>
        /// Member names must match the service's ExportFormatType names, because remote calls map
        /// formats by name; the local path maps them explicitly and uses PDF for anything unknown.
        /// </summary>
        public enum ReportFormat
        {

            #region Operations

            /// <summary>
            /// Portable Document Format (PDF).
            /// </summary>
            PortableDocFormat = 0,

            /// <summary>
            /// Microsoft Word (DOC).
            /// </summary>
            WordForWindows = 1,

            /// <summary>
            /// HTML 4.0.
            /// </summary>
            HTML40 = 2

            #endregion
        }
    }


}
