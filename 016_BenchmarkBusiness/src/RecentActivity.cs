/*
 * Keeps a per-user list of recently opened cases and builds the recent court docket list for an
 * event, with a pass-through for recent activity documents. Recent cases are stored as an XML
 * string through the user repository. RecentCases reads that string, deserializes it into MROCase
 * items and maps them to RecentCase objects newest first. AddCase loads that list, updates or
 * inserts the case, caps it at ten and writes it back. RecentCourtDockets assembles a SQL query
 * that filters by the user's security flags, court types and case types, then sorts by a checked
 * column.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;
using System.Xml;
using System.Xml.Serialization;

using Benchmark.Core;
using System.Data;

namespace Benchmark.Business
{
    /// <summary>
    /// Business object built on BaseBusiness, which supplies User, the logging helpers and the
    /// injected connection, settings and cache.
    /// </summary>
    public class RecentActivity : BaseBusiness
    {
        /// <summary>
        /// Used only by GetRecentActivityDocuments.
        /// </summary>
        IEnumerable<IRecentActivity> _repository = null;
        /// <summary>
        /// Used to load and save the recent cases XML, to fetch the user's case types and to run
        /// the docket query.
        /// </summary>
        IEnumerable<IUserRepository> _userRep = null;

        /// <summary>
        /// The only names accepted for ORDER BY in RecentCourtDockets; each matches a column of the
        /// INNERTBL derived table, so a requested sort is never copied into the SQL as it stands.
        /// </summary>
        private static readonly string[] SortColumns =
        {
            "EventId",
            "EventTypeDescription",
            "CaseId",
            "CaseNumber",
            "FirstDefendant",
            "FirstDefendantId",
            "DefenseAttorney",
            "FileDate",
            "CustodyLocation",
            "StartDateTime",
            "CourtResult",
            "Disposed"
        };

        /// <summary>
        /// Passes the shared dependencies to BaseBusiness and keeps the two repository collections
        /// for later calls.
        /// </summary>
        public RecentActivity(
            ConnectionInfo connection,
            IUser user,
            IEnumerable<IRecentActivity> repository,
            IEnumerable<ILog> log,
            IEnumerable<IUserRepository> userRep,
            ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _userRep = userRep;
        }


        public static RecentSearch AddSearch(RecentSearch recentSearch)
        {
            return null;
        }

        /// <summary>
        /// Returns the updated list after saving it, so the caller does not need to reload it.
        /// </summary>
        public RecentCases AddCase(RecentCase recentCase)
        {
            // Loads the stored list, already ordered by LastOpened descending; a load failure
            // yields an empty list.
            RecentCases recentCases = RecentCases();

            bool exists = false;

            foreach (RecentCase tmpCase in recentCases)
            {
                // Exists
                if (tmpCase.CaseId == recentCase.CaseId)
                {
                    // A case already in the list only gets its LastOpened updated and keeps its
                    // place here; the next RecentCases call reorders it because that method sorts
                    // by LastOpened.
                    tmpCase.LastOpened = recentCase.LastOpened;
                    exists = true;
                    break;
                }
            }

            if (!exists)
            {
                // A new case goes to the front. For example, with ten stored cases the list grows
                // to eleven, and RemoveRange(10, 1) drops the oldest entry.
                recentCases.Insert(0, recentCase);

                if (recentCases.Count > 10)
                {
                    recentCases.RemoveRange(10, recentCases.Count - 10);
                }
            }

            // Maps back to the MROCase shape, because that type is what the stored XML holds and
            // what RecentCases deserializes.
            MROCases mroCases = RecentCasesToMROCases(recentCases);
                    
            // SerializeObjectToXML returns an empty string if serialization throws, and that
            // string is still saved.
            string xml = SerializeObjectToXML(mroCases, typeof(MROCases));

            BaseBussinessHelper.Execute<IUserRepository>(_userRep, x => x.SaveRecentCases(User.PartyId, xml));

            return recentCases;
        }      

        public int DocumentCount()
        {
            return 0;
        }

        /// <summary>
        /// Writes a log entry before the work and updates it in finally, so a log record is made on
        /// success and on error alike.
        /// </summary>
        public RecentCases RecentCases()
        {
            RecentCases cases = new RecentCases();

            MROCases recentCases = new MROCases();

            LogEntry logEntry = CreateLogEntry("LOAD RECENT CASES");

            WriteLogEntry(logEntry);

            string xml = string.Empty;

            try
            {

                xml = BaseBussinessHelper.Execute<IUserRepository, string>(_userRep, x => x.GetRecentCases(User.PartyId));

                // DeserializeXMLToObject returns null for XML it cannot parse, so unreadable data
                // leaves cases empty without reaching the catch block.
                recentCases = DeserializeXMLToObject(xml, typeof(MROCases)) as MROCases;

                if (recentCases != null)
                {
                    if (recentCases.Count > 0)
                    {

                        // Sorting by LastOpened descending puts the most recently opened case
                        // first in the returned list.
                        foreach (MROCase mroCase in recentCases.OfType<MROCase>().OrderByDescending(x => x.LastOpened))
                        {
                            cases.Add(MROCaseToRecent(mroCase));
                        }

                        recentCases = null;
                    }
                }

                logEntry.ActionResult = "SUCCESS";
                // The log keeps the raw XML read from storage.
                logEntry.Result = xml;

            }
            catch (Exception e)
            {
                // On any exception the stored list is replaced with an empty serialized list, so
                // the next load starts from empty XML.
                cases = new RecentCases();

                recentCases = RecentCasesToMROCases(cases);

                xml = SerializeObjectToXML(recentCases, typeof(MROCases));

                BaseBussinessHelper.Execute<IUserRepository>(_userRep, x => x.SaveRecentCases(User.PartyId, xml));

                logEntry.ActionResult = "ERROR";
                logEntry.Result = xml;
                logEntry.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return cases;
        }

        /// <summary>
        /// Copies the six shared fields; CaseVS maps to CaseStyle and CaseID to CaseId.
        /// </summary>
        private static RecentCase MROCaseToRecent(MROCase mroCase)
        {
            RecentCase recent = new RecentCase();

            recent.CaseId = mroCase.CaseID;
            recent.CaseNumber = mroCase.CaseNumber;
            recent.CaseStatus = mroCase.CaseStatus;
            recent.CaseStyle = mroCase.CaseVS;
            recent.Judge = mroCase.Judge;
            recent.LastOpened = mroCase.LastOpened;
            
            return recent;
        }

        /// <summary>
        /// The inverse of MROCaseToRecent; the input order is kept as it is.
        /// </summary>
        private static MROCases RecentCasesToMROCases(RecentCases recentCases)
        {
            MROCases mroCases = new MROCases();

            MROCase mroCase;

            foreach (RecentCase recentCase in recentCases)
            {
                mroCase = new MROCase();

                mroCase.CaseID = recentCase.CaseId;
                mroCase.CaseNumber = recentCase.CaseNumber;
                mroCase.CaseStatus = recentCase.CaseStatus;
                mroCase.CaseVS = recentCase.CaseStyle;
                mroCase.Judge = recentCase.Judge;
                mroCase.LastOpened = recentCase.LastOpened;

                mroCases.Add(mroCase);
            }

            return mroCases;
        }
        #region Helpers

        /// <summary>
        /// Reads with DTD processing prohibited and no resolver, so no external entities are
        /// loaded, and returns null if deserialization throws.
        /// </summary>
        private static object DeserializeXMLToObject(string input, Type type)
        {
            object objectToReturn = null;
            XmlSerializer serializer = new XmlSerializer(type);
            StringReader stringReader = new StringReader(input);

            try
            {
                using (XmlReader xmlReader = XmlReader.Create(stringReader, new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null }))
                {
                    objectToReturn = serializer.Deserialize(xmlReader);
                }
            }
            catch (Exception exception)
            {
            }
            finally
            {
                stringReader.Dispose();
            }

            return objectToReturn;
        }

        /// <summary>
        /// Writes through an XmlTextWriter over a StringWriter and returns an empty string when
        /// serialization throws.
        /// </summary>
        private static string SerializeObjectToXML(object input, Type type)
        {
            string output = string.Empty;

            XmlSerializer serializer = new XmlSerializer(type);
            StringWriter writer = new StringWriter();

            try
            {

                serializer.Serialize(new XmlTextWriter(writer), input);
                output = writer.ToString();

            }
            catch (Exception exception)
            {
            }
            finally
            {
                writer.Close();
                writer.Dispose();
            }
            return output;
        }

        public RecentActivityDocuments GetRecentActivityDocuments(int partyId)
        {
            // A partyId of zero or less falls back to the current user's PartyId.
            return BaseBussinessHelper.Execute<IRecentActivity, RecentActivityDocuments>(_repository, x => x.GetRecentActivityDocuments(partyId > 0 ? partyId : User.PartyId));
        }

        /// <summary>
        /// Returns an empty list when eventId is not positive, when the repository returns null or
        /// when an error occurs, so callers never get null.
        /// </summary>
        public RecentCourtDockets RecentCourtDockets(int eventId, int selectedCaseId = 0, string sortColumn = null, string sortDirection = null)
        {
            RecentCourtDockets recentCases = null;

            LogEntry logEntry = CreateLogEntry("LOAD RECENT COURT DOCKETS");

            WriteLogEntry(logEntry);

            if (eventId > 0)
            {
                try
                {
                    StringBuilder sql = new StringBuilder();

                    sql.AppendLine("SET NOCOUNT ON;");
                    // The derived table works out FirstDefendant from the court type presentation:
                    // under the CIVIL header format it gives "IN THE INTEREST OF: plaintiff" for
                    // court types DP and D and "plaintiff vs. defendant" for the others, and
                    // otherwise the defendant's name. FirstDefendantId follows the same choice,
                    // and Disposed is 1 when CourtResult starts with DISPOSED.
                    sql.AppendLine(@"
            SELECT INNERTBL.EventId,
               INNERTBL.EventTypeDescription,
               INNERTBL.CaseId,
               INNERTBL.CaseNumber,
               INNERTBL.FirstDefendant,
               INNERTBL.FirstDefendantId,
               INNERTBL.DefenseAttorney,
               INNERTBL.FileDate,
               INNERTBL.CustodyLocation,
               INNERTBL.StartDateTime,
               INNERTBL.CourtResult,
               INNERTBL.Disposed
            FROM (
            SELECT @EventID AS [EventId],
               et.EventTypeDescription,
               c.CaseID AS [CaseId],
               c.CaseNumber,
               (CASE
              WHEN (SELECT TOP 1 p1.general_headerformat
                FROM   tblcourttypepresentation p1
                WHERE  p1.courttypeid = ct.courttypeid and p1.casetypeid = c.casetypeid) = 'CIVIL' THEN
              CASE
            WHEN ct.courttype = 'DP'
                  OR ct.courttype = 'D' THEN
            'IN THE INTEREST OF: ' +
            dbo.Fngetdisplaynamebypartyid(c.firstplaintiffid)
            ELSE dbo.Fngetdisplaynamebypartyid(c.firstplaintiffid) + ' vs. ' +
                 dbo.Fngetdisplaynamebypartyid(c.firstdefendantid)
              END
              ELSE dbo.Fngetdisplaynamebypartyid(c.firstdefendantid)
            END) AS [FirstDefendant],
               (CASE
              WHEN (SELECT TOP 1 p1.general_headerformat
                FROM   tblcourttypepresentation p1
                WHERE  p1.courttypeid = ct.courttypeid and p1.casetypeid = c.casetypeid) = 'CIVIL' THEN
              CASE
            WHEN ct.courttype = 'DP'
                 OR ct.courttype = 'D' THEN c.firstplaintiffid
            ELSE c.firstdefendantid
              END
              ELSE c.firstdefendantid
            END) AS [FirstDefendantId],
               dbo.Fngetdisplaynamebypartyid(c.defendantattorneyid) AS [DefenseAttorney],
               c.CaseOpenDate as [FileDate],
               ISNULL(dbo.Fngetlookupdescription(c.CustodyLocationCode, 'CustodyLocation'), c.CustodyLocationCode) AS [CustodyLocation],
               ce.CaseStartDateTime AS [StartDateTime],
               ISNULL(dbo.Fngetlookupdescription(ce.CourtResult, 'CourtResult'), ce.CourtResult) AS [CourtResult],
               CAST((CASE WHEN ce.CourtResult LIKE 'DISPOSED%' THEN 1 ELSE 0 END) AS BIT) AS [Disposed]
            FROM   tblcase c WITH (nolock)
               INNER JOIN tblcaseevent ce WITH (nolock)
             ON c.caseid = ce.caseid
               INNER JOIN tblevent e WITH (nolock)
             ON ce.eventid = e.eventid
               INNER JOIN tbleventtype AS et WITH (nolock)
             ON ce.caseeventtypeid = et.eventtypeid
               INNER JOIN tblcourttype ct WITH (nolock)
             ON ct.courttypeid = c.courttypeid
            ");
                    sql.AppendLine("WHERE e.EventID = @EventID");

                    // Users with ViewCaseMarkedHideFromWeb also see CaseSecurity 3; all other
                    // users see only 0.
                    if (User.ViewCaseMarkedHideFromWeb)
                    {
                        sql.AppendLine(" AND c.CaseSecurity IN (0,3)");
                    }
                    else
                    {
                        sql.AppendLine(" AND c.CaseSecurity = 0");
                    }

                    if (!User.IsJudge)
                    {
                        // The trailing 0 closes the comma list and keeps IN valid when the user
                        // has no court types. Court types 3 and 4, for example, give
                        // "c.CourtTypeId IN (3,4,0)".
                        sql.AppendLine("AND ((c.CourtTypeId IN (");

                        foreach (CourtCaseCourtType courtType in User.CourtTypes)
                        {
                            sql.AppendFormat("{0},", courtType.CourtTypeId.ToString());
                        }

                        sql.Append("0)");
                        // For court types with ConsiderJuvenile set, this drops any case that has
                        // a party under 18 according to fnGetCasePartyAge; the doubled parentheses
                        // close the group opened above.
                        sql.AppendLine(" AND (CASE ct.ConsiderJuvenile WHEN 0 THEN 0 ELSE (SELECT COUNT(*) FROM tblCaseParty cp2 WITH (NOLOCK) WHERE cp2.CaseID=c.CaseID AND dbo.fnGetCasePartyAge(cp2.CasePartyID)<18) END)\t= 0))");
                    }
                    else
                    {
                        // Judges get the same court type list but no juvenile filter.
                        sql.AppendLine("AND c.CourtTypeId IN (");

                        foreach (CourtCaseCourtType courtType in User.CourtTypes)
                        {
                            sql.AppendFormat("{0},", courtType.CourtTypeId.ToString());
                        }

                        sql.Append("0)");
                    }

                    sql.AppendLine("");

                    StringBuilder caseTypesSql = new StringBuilder();

                    // Case types for the user add a further filter; if there are none, no case
                    // type condition is added.
                    Benchmark.Core.CourtCaseTypes courtCaseTypesPerJudges = BaseBussinessHelper.Execute<IUserRepository, Benchmark.Core.CourtCaseTypes>(_userRep, (x) => x.CaseTypes(User.PartyId));

                    foreach (CourtCaseType caseType in courtCaseTypesPerJudges)
                    {
                        if (caseTypesSql.Length == 0)
                        {
                            caseTypesSql.Append(" AND (c.CaseTypeID IN (");
                        }
                        else
                        {
                            caseTypesSql.Append(",");
                        }

                        caseTypesSql.Append(caseType.CaseTypeId);
                    }

                    if (caseTypesSql.Length > 0)
                    {
                        // Case types 5 and 7, for example, build " AND (c.CaseTypeID IN (5,7,0) )
                        // ", and the second Append closes the outer parenthesis.
                        caseTypesSql.Append(",0) ");
                    }

                    if (caseTypesSql.Length > 0)
                    {
                        caseTypesSql.Append(") ");
                    }

                    sql.AppendLine(caseTypesSql.ToString());

                    if (!User.IsJudge)
                    {
                        // Non-judges never see cases whose status contains PEND.
                        sql.AppendLine(" AND c.CaseStatus NOT LIKE '%PEND%'");
                    }

                    // Closes the derived table so that ORDER BY can refer to the INNERTBL aliases.
                    sql.Append(" ) AS INNERTBL ");

                    if (string.IsNullOrEmpty(sortColumn))
                    {
                        sortColumn = "FirstDefendant";
                        // With no sort column given, the default is FirstDefendant descending.
                        sortDirection = "DESC";
                    }
                    else
                    {
                        string requestedColumn = sortColumn;
                        // The match ignores case but returns the spelling from SortColumns, so
                        // "firstdefendant" becomes "FirstDefendant" and the comparison below still
                        // matches it; an unknown name falls back to FirstDefendant.
                        sortColumn = SortColumns.FirstOrDefault(column => string.Equals(column, requestedColumn, StringComparison.OrdinalIgnoreCase)) ?? "FirstDefendant";
                    }

                    sql.Append(" ORDER BY INNERTBL.").Append(sortColumn);

                    // Only ASC or DESC, in any letter case, reaches the SQL; any other value, null
                    // included, sorts descending.
                    if (string.Equals(sortDirection, "ASC", StringComparison.OrdinalIgnoreCase) || string.Equals(sortDirection, "DESC", StringComparison.OrdinalIgnoreCase))
                    {
                        sql.Append(" ").Append(sortDirection);
                    }
                    else
                    {
                        sql.Append(" DESC ");
                    }

                    // FirstDefendant breaks ties, and it is skipped when it is already the main
                    // sort key so the column is not listed twice.
                    if (sortColumn != "FirstDefendant")
                    {
                        sql.Append(", INNERTBL.FirstDefendant");
                    }

                    sql.Append(" ");

                    List<string> paramList = new List<string>();
                    // The event id goes as a "name|value" string to the repository and binds
                    // @EventID in the query rather than being spliced into it.
                    paramList.Add($"@EventId|{eventId.ToString()}");

                    recentCases = BaseBussinessHelper.Execute<IUserRepository, RecentCourtDockets>(_userRep, x => x.GetRecentCourtDocketsForEvent(User.PartyId, sql.ToString(), paramList));

                    if (recentCases != null)
                    {
                        logEntry.ActionResult = "SUCCESS";
                        logEntry.Result = string.Concat("Cases Found: ", recentCases.Count.ToString());

                        // Mark the selected case
                        if (selectedCaseId > 0)
                        {
                            // Marks at most one docket, the first with a matching CaseId; a
                            // selectedCaseId of zero or less marks none.
                            RecentCourtDocket matchingCase = recentCases.Where(cd => { return cd.CaseId == selectedCaseId; }).FirstOrDefault();

                            if (matchingCase != null)
                            {
                                matchingCase.IsSelected = true;
                            }
                        }
                    }
                    else
                    {
                        recentCases = new RecentCourtDockets();
                        logEntry.ActionResult = "FAILURE";
                        // A null result from the repository is logged as FAILURE and returns an
                        // empty list.
                        logEntry.Result = "Null pointer was returned";
                    }
                }
                catch (Exception exception)
                {
                    // The exception text goes to ErrorInfo, and the caller gets an empty list
                    // instead of the exception.
                    recentCases = new RecentCourtDockets();
                    logEntry.ActionResult = "ERROR";
                    logEntry.Result = string.Empty;
                    logEntry.ErrorInfo = exception.ToString();
                }
                finally
                {
                    UpdateLogEntry(logEntry);
                }
            }
            else
            {
                // A non-positive event id skips the query and the log update; only the initial log
                // entry is written.
                recentCases = new RecentCourtDockets();
            }

            return recentCases;
        }
        #endregion
    }
}
