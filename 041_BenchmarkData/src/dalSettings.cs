/*
 * Data-access layer for settings, lookups, query metadata, court staff and the grouping tables,
 * built on baseDal. Most methods open a command for a named stored procedure or raw SQL and bind
 * parameters. They then either map the reader's rows through Utl.ReaderToCoreObjectCollection or
 * read one scalar. The group add and remove methods instead hand an anonymous argument object,
 * always including the current user's PartyId, to the base Get and Exec helpers. Using blocks
 * dispose every reader and command before a method returns, so callers receive fully built
 * collections. The only state shared is the connection, user and cache passed to the base
 * constructor.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using Benchmark.Core;
using Benchmark.Core.Attributes;
using Benchmark.Core.Database;
using Benchmark.Data.Service;
// using Benchmark.Core.CustomObjects; (declared nowhere in the suite)

namespace Benchmark.Data
{
    public class dalSettings : baseDal, ISettings, IDAL, IdalSettingsDataService
    {
        /// <summary>
        /// Procedure names used by the methods below; the rest pass their procedure name or SQL
        /// text inline.
        /// </summary>
        private const string spActiveJudges = "Web_GetActiveJudges";
        private const string spActiveJudgesByPartyAccess = "Web_GetActiveJudgesByPartyAccess";
        private const string spActiveJudicialUsers = "Web_GetActiveJudicialUsers";
        private const string spActiveClerks = "Web_GetActiveClerks";
        private const string spAllDivisions = "Web_GetAllDisvisions";
        private const string spGetCasePartyTypes = "Web_GetCasePartyTypes";
        private const string spGetCaseTypes = "Web_GetCaseTypesForDropDown";
        private const string spGetStatutes = "Web_GetStatuteForDropDown";
        private const string spFieldsForReport = "Web_GetQueryFieldsForReport";
        private const string spGetSetting = "Web_GetSetting";
        private const string spGetSettingByKeyAndCategory = "Web_GetSettingByKeyAndCategory";
        private const string spParametersForQuery = "Web_GetParametersForQuery";
        private const string spQuerySaves = "Web_GetQuerySaves";
        private const string spGetPartyIdFromName = "Web_GetPartyId";
        private const string spGetPartyLog = "Web_GetPartyLog";
        private const string spAddDocumentTemplateSignAccessParty = "Web_AddDocumentTemplateSignAccess";
        private const string spGetCurrentDocumentTemplateAccess = "Web_GetCurrentDocumentTemplateAccess";
        private const string spGetDocumentTemplateAccess = "Web_GetDocumentTemplateAccess";
        private const string spGetFieldDefaults = "Web_GetFieldDefaults";

        /// <summary>
        /// Stores nothing itself; the connection, user and cache go to baseDal, which supplies
        /// User, _user and Cache to the methods here.
        /// </summary>
        public dalSettings(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache) { }

        /// <summary>
        /// Each Remove method sends the row id with the acting user's PartyId and returns nothing,
        /// so a caller cannot tell from here whether a row was removed.
        /// </summary>
        public void RemoveDivisionGroup(int divisiongroupid)
        {
            Exec("Web_RemoveDivisionGroup",
                 new
                 {
                     DivisionGroupID = divisiongroupid,
                     UserPartyID = User.PartyId
                 });
        }
        public void RemoveDivisionGroupItem(int divisiongroupitemid)
        {
            Exec("Web_RemoveDivisionGroupItem",
                 new
                 {
                     DivisionGroupItemID = divisiongroupitemid,
                     UserPartyID = User.PartyId
                 });
        }
        public void RemoveCaseTypeGroup(int casetypegroupid)
        {
            Exec("Web_RemoveCaseTypeGroup",
                 new
                 {
                     CaseTypeGroupID = casetypegroupid,
                     UserPartyID = User.PartyId
                 });
        }
        public void RemoveCaseTypeGroupItem(int casetypegroupitemid)
        {
            Exec("Web_RemoveCaseTypeGroupItem",
                 new
                 {
                     CaseTypeGroupItemID = casetypegroupitemid,
                     UserPartyID = User.PartyId
                 });
        }
        public void RemoveCourtTypeGroup(int courttypegroupid)
        {
            Exec("Web_RemoveCourtTypeGroup",
                 new
                 {
                     CourtTypeGroupID = courttypegroupid,
                     UserPartyID = User.PartyId
                 });
        }
        public void RemoveCourtTypeGroupItem(int courttypegroupitemid)
        {
            Exec("Web_RemoveCourtTypeGroupItem",
                 new
                 {
                     CourtTypeGroupItemID = courttypegroupitemid,
                     UserPartyID = User.PartyId
                 });
        }
        /// <summary>
        /// Each Add method returns the int the procedure produces through Get&lt;int&gt;. The item
        /// variants link an existing group id to a member id; AddCaseTypeGroup also ties the new
        /// group to a court type group.
        /// </summary>
        public int AddDivisionGroup(string description)
        {
            return Get<int>("Web_AddDivisionGroup",
                            new
                            {
                                Description = description,
                                UserPartyID = User.PartyId
                            });
        }
        public int AddDivisionGroupItem(int divisiongroupid, int divisionid)
        {
            return Get<int>("Web_AddDivisionGroupItem",
                            new
                            {
                                DivisionGroupId = divisiongroupid,
                                DivisionId = divisionid,
                                UserPartyID = User.PartyId
                            });
        }
        public int AddCaseTypeGroup(string description, int courttypegroupid)
        {
            return Get<int>("Web_AddCaseTypeGroup",
                            new
                            {
                                Description = description,
                                CourtTypeGroupID = courttypegroupid,
                                UserPartyID = User.PartyId
                            });
        }
        public int AddCaseTypeGroupItem(int casetypegroupid, int casetypeid)
        {
            return Get<int>("Web_AddCaseTypeGroupItem",
                            new
                            {
                                CaseTypeGroupId = casetypegroupid,
                                CaseTypeId = casetypeid,
                                UserPartyID = User.PartyId
                            });
        }
        public int AddCourtTypeGroup(string description)
        {
            return Get<int>("Web_AddCourtTypeGroup",
                            new
                            {
                                Description = description,
                                UserPartyID = User.PartyId
                            });
        }
        public int AddCourtTypeGroupItem(int courttypegroupid, int courttypeid)
        {
            return Get<int>("Web_AddCourtTypeGroupItem",
                            new
                            {
                                CourtTypeGroupId = courttypegroupid,
                                CourtTypeId = courttypeid,
                                UserPartyID = User.PartyId
                            });
        }
        /// <summary>
        /// Writes to one of two back ends. When DataServiceSettings selects the remote data
        /// service, the call goes to BenchmarkDataServiceClass under the current user; otherwise
        /// the stored procedure runs directly.
        /// </summary>
        [DataService]
        public void AddDocumentTemplateSignAccessParty(int editorId, int partyId, bool sign)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                // A new client is built per call from the configured URL and the user held by the
                // base class.
                var benchmarkDataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                benchmarkDataService.AddDocumentTemplateSignAccessParty(editorId, partyId, sign);
            }
            else
            {
                // NewCommand takes a procedure name, so no CommandType needs setting here, unlike
                // the NewSqlCommand calls below.
                using (var cmd = NewCommand(spAddDocumentTemplateSignAccessParty))
                {
                    cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                    cmd.NewParameter.Int32Parameter("@EditorId", editorId);
                    cmd.NewParameter.BoolParameter("@Sign", sign);
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Returns whatever default rows the procedure yields for the given table name, mapped to
        /// FieldDefault items.
        /// </summary>
        public FieldDefaults GetFieldDefaults(string tableName)
        {
            FieldDefaults fieldDefaults = new FieldDefaults();

            using (dalCommand cmd = NewCommand(spGetFieldDefaults))
            {
                cmd.NewParameter.StringParameter("@TableName", tableName);

                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    // The empty collection created above is replaced by the mapped result, so an
                    // empty reader yields whatever the mapper returns for no rows.
                    fieldDefaults = Utl.ReaderToCoreObjectCollection<FieldDefaults, FieldDefault>(reader, true);
                }
            }

            return fieldDefaults;
        }

        /// <summary>
        /// GetActiveJudges, GetActiveJudicialUsers and GetActiveClerks share this shape: a
        /// parameterless procedure whose rows map to CourtStaff.
        /// </summary>
        public CourtStaffs GetActiveJudges()
        {
            CourtStaffs courtStaffs = new CourtStaffs();

            using (dalCommand cmd = NewCommand(spActiveJudges))
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    courtStaffs = Utl.ReaderToCoreObjectCollection<CourtStaffs, CourtStaff>(reader, true);
                }
            }

            return courtStaffs;
        }

        /// <summary>
        /// Same mapping as GetActiveJudges, but the procedure filters by the given party's access.
        /// </summary>
        public CourtStaffs GetActiveJudgesByPartyAccess(int partyID)
        {
            CourtStaffs courtStaffs = new CourtStaffs();

            using (dalCommand cmd = NewCommand(spActiveJudgesByPartyAccess))
            {
                cmd.NewParameter.Int32Parameter("@PartyId", partyID);
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    courtStaffs = Utl.ReaderToCoreObjectCollection<CourtStaffs, CourtStaff>(reader, true);
                }
            }

            return courtStaffs;
        }

        public CourtStaffs GetActiveJudicialUsers()
        {
            CourtStaffs courtStaffs = new CourtStaffs();

            using (dalCommand cmd = NewCommand(spActiveJudicialUsers))
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    courtStaffs = Utl.ReaderToCoreObjectCollection<CourtStaffs, CourtStaff>(reader, true);
                }
            }

            return courtStaffs;
        }

        /// <summary>
        /// Returning from inside the using blocks still disposes the reader and command, because
        /// the collection is built before control leaves.
        /// </summary>
        public DocumentTemplateAccesses GetDocumentTemplateAccess(int partyId)
        {
            using (dalCommand cmd = NewCommand(spGetDocumentTemplateAccess))
            {
                cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<DocumentTemplateAccesses, DocumentTemplateAccess>(reader, true);
                }
            }
        }

        /// <summary>
        /// Same shape as GetDocumentTemplateAccess, but calls the procedure for the party's current
        /// access.
        /// </summary>
        public DocumentTemplateAccesses GetCurrentDocumentTemplateAccess(int partyId)
        {
            using (dalCommand cmd = NewCommand(spGetCurrentDocumentTemplateAccess))
            {
                cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<DocumentTemplateAccesses, DocumentTemplateAccess>(reader, true);
                }
            }
        }

        public CourtStaffs GetActiveClerks()
        {
            CourtStaffs courtStaffs = new CourtStaffs();

            using (dalCommand cmd = NewCommand(spActiveClerks))
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    courtStaffs = Utl.ReaderToCoreObjectCollection<CourtStaffs, CourtStaff>(reader, true);
                }
            }

            return courtStaffs;
        }

        /// <summary>
        /// Reads the case type table through raw SQL with no filter, unlike
        /// GetCourtCaseTypesForDropDown, which goes through a procedure.
        /// </summary>
        public CourtCaseTypes GetCaseTypes()
        {
            CourtCaseTypes types = new CourtCaseTypes();
            // NOLOCK lets the read run without waiting on writers, at the cost of possibly seeing
            // uncommitted rows.
            var query = @"SELECT * FROM tblCaseType (NOLOCK)";

            using (dalCommand cmd = NewSqlCommand(query))
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    types = Utl.ReaderToCoreObjectCollection<CourtCaseTypes, CourtCaseType>(reader, true);
                }
            }
            return types;
        }

        public CourtCaseTypes GetCourtCaseTypesForDropDown(DateTime startDate,DateTime endDate, string divisions = null, string parties = null, string courtTypes = null)
        {
            CourtCaseTypes caseTypes = new CourtCaseTypes();

            using (dalCommand cmd = NewSqlCommand(spGetCaseTypes))
            {
                // NewSqlCommand is given a procedure name here, so CommandType must be switched to
                // StoredProcedure, or the name would run as SQL text.
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.Add(new SqlParameter("@StartDate", startDate));
                cmd.Parameters.Add(new SqlParameter("@EndDate", endDate));

                if (divisions != null && divisions.ToLower() != "all")
                {
                    cmd.Parameters.Add(new SqlParameter("@Divisions", divisions));
                }

                if (parties != null && parties.ToLower() != "all")
                {
                    cmd.Parameters.Add(new SqlParameter("@Parties", parties));
                }
                if (courtTypes != null && courtTypes.ToLower() != "all")
                {
                    cmd.Parameters.Add(new SqlParameter("@CourtTypes", courtTypes));
                }


                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    caseTypes = Utl.ReaderToCoreObjectCollection<CourtCaseTypes, CourtCaseType>(reader, true);
                }
            }

            return caseTypes;
        }

        /// <summary>
        /// Builds the list in memory without touching the database. It always contains four fixed
        /// entries in this order, and the courtTypes argument does not change the result.
        /// </summary>
        public WebCasePartyTypes GetCasePartyTypes(string courtTypes = null)
        {
            WebCasePartyTypes partyTypes = new WebCasePartyTypes();
            partyTypes.Add(new WebCasePartyType()
            {
                CasePartyType = "ATT",
                CasePartyTypeDescription = "Attorney"
            });
            partyTypes.Add(new WebCasePartyType()
            {
                CasePartyType = "DEF",
                CasePartyTypeDescription = "Defendant"
            });
            partyTypes.Add(new WebCasePartyType()
            {
                CasePartyType = "JDG",
                CasePartyTypeDescription = "Judge"
            });
            partyTypes.Add(new WebCasePartyType()
            {
                CasePartyType = "PLTF",
                CasePartyTypeDescription = "Plaintif"
            });
            return partyTypes;

        }

        /// <summary>
        /// Lists all divisions through the NewSqlCommand path with the procedure name as the
        /// command text.
        /// </summary>
        public Divisions GetDivisionsForDropDown()
        {
            Divisions divisions = new Divisions();

            using (dalCommand cmd = NewSqlCommand(spAllDivisions))
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    divisions = Utl.ReaderToCoreObjectCollection<Divisions, Division>(reader, true);
                }
            }

            return divisions;
        }

        /// <summary>
        /// Finds parties matching the last name, first name and party type, and can return several
        /// rows.
        /// </summary>
        public Parties GetPartiesByName(string lastName, string firstName, string partyType)
        {
            Parties parties = new Parties();

            using (dalCommand cmd = NewSqlCommand(spGetPartyIdFromName))
            {
                // Required because NewSqlCommand is used with a procedure name.
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.NewParameter.StringParameter("@LastName", lastName);
                cmd.NewParameter.StringParameter("@FirstName", firstName);
                cmd.NewParameter.StringParameter("@PartyType", partyType);

                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    parties = Utl.ReaderToCoreObjectCollection<Parties, Party>(reader, true);
                }
            }

            return parties;
        }

        /// <summary>
        /// Same filter rules as GetCourtCaseTypesForDropDown but without a court type filter. An
        /// empty or reversed range is widened before sending.
        /// </summary>
        public Statutes GetStatutesForDropDown(DateTime startDate,DateTime endDate, string divisions = null, string parties = null)
        {
            Statutes statutes = new Statutes();

            using (dalCommand cmd = NewSqlCommand(spGetStatutes))
            {
                cmd.CommandType = CommandType.StoredProcedure;

                // ensure that endDate is greater than startDate
                if(startDate>= endDate)
                {
                    // The end becomes one day after the start. A start and end at the same instant
                    // therefore cover a one-day window, and an end before the start is discarded.
                    endDate = startDate.AddDays(1);
                }

                cmd.Parameters.Add(new SqlParameter("@StartDate",startDate));
                cmd.Parameters.Add(new SqlParameter("@EndDate",endDate));

                // Null or any casing of "all" leaves @Divisions unset; the same rule applies to
                // @Parties below.
                if (divisions != null && divisions.ToLower() != "all")
                {
                    cmd.Parameters.Add(new SqlParameter("@Divisions", divisions));
                }

                if(parties != null && parties.ToLower() != "all")
                {
                    cmd.Parameters.Add(new SqlParameter("@Parties", parties));
                }

                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    statutes = Utl.ReaderToCoreObjectCollection<Statutes, Statute>(reader, true);
                }
            }

            return statutes;
        }

        /// <summary>
        /// Looks up the parameter fields defined for a query by its string key.
        /// </summary>
        public QueryFields GetParametersForQuery(string queryKey)
        {
            QueryFields queryParameters = new QueryFields();

            using (dalCommand cmd = NewCommand(spParametersForQuery))
            {
                cmd.NewParameter.StringParameter("@QueryKey",queryKey);

                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    queryParameters = Utl.ReaderToCoreObjectCollection<QueryFields, QueryField>(reader, true);
                }
            }

            return queryParameters;
        }

        /// <summary>
        /// Same mapping as GetParametersForQuery, but keyed by the numeric query id.
        /// </summary>
        public QueryFields GetQueryFieldsForReport(int queryId)
        {
            QueryFields fields = new QueryFields();

            using (dalCommand cmd = NewCommand(spFieldsForReport))
            {
                cmd.NewParameter.Int32Parameter("@QueryId", queryId);

                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    fields = Utl.ReaderToCoreObjectCollection<QueryFields, QueryField>(reader, true);
                }
            }

            return fields;
        }

        /// <summary>
        /// Resolves a query id from its key and type with parameterised SQL, so the values are not
        /// spliced into the text.
        /// </summary>
        public int GetQueryId(string queryKey, string queryType)
        {
            // TOP 1 without ORDER BY means that if several rows share a key and type, which id
            // comes back is not fixed.
            string sql = "SELECT TOP 1 QueryID FROM tblQuery WITH(NOLOCK) WHERE QueryKey = @QueryKey and QueryType = @QueryType";
            var queryId = 0;

            using (var cmd = NewSqlCommand(sql))
            {
                cmd.NewParameter.StringParameter("@QueryKey", queryKey);
                cmd.NewParameter.StringParameter("@QueryType", queryType);
                // What comes back when no row matches depends on ExecuteScalarInt; the 0 assigned
                // above is overwritten either way.
                queryId = cmd.ExecuteScalarInt();
            }

            return queryId;
        }

        /// <summary>
        /// Returns the saved query entries that belong to the given save header id.
        /// </summary>
        public QuerySaves GetQuerySaves(int querySaveHeaderId)
        {
            QuerySaves querySaves = new QuerySaves();

            using (dalCommand cmd = NewCommand(spQuerySaves))
            {
                cmd.NewParameter.Int32Parameter("@QuerySaveHeaderId",querySaveHeaderId);

                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    querySaves = Utl.ReaderToCoreObjectCollection<QuerySaves, QuerySave>(reader, true);
                }
            }

            return querySaves;
        }

        /// <summary>
        /// Reads a single Setting rather than a collection, using ReaderToCoreObject.
        /// </summary>
        [CacheDALMethod]
        public Setting GetSettingByKeyAndCategory(string key, string category)
        {
            Setting setting = new Setting();
            
            using (dalCommand cmd = NewCommand(spGetSettingByKeyAndCategory))
            {
                cmd.NewParameter.StringParameter("@SettingKey", key);
                // A null category sends no @SettingCategory at all, leaving the procedure to match
                // by key alone.
                if (category != null)
                    cmd.NewParameter.StringParameter("@SettingCategory", category);

                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    setting = Utl.ReaderToCoreObject<Setting>(reader, true);
                }
            }

            return setting;
            
        }

        /// <summary>
        /// Returns the first column of the first row as an untyped object, so callers must convert
        /// it. With no row, ExecuteScalar yields null.
        /// </summary>
        [CacheDALMethod]
        public object GetSettingValue(string settingKey)
        {
            object value;
            using (dalCommand cmd = NewCommand(spGetSetting))
            {
                cmd.NewParameter.StringParameter("@SettingKey", settingKey);
                value = cmd.ExecuteScalar();
            }

            return value;
        }

        /// <summary>
        /// The procedure's scalar result is read as a bool for the given party.
        /// </summary>
        public bool CanPartyLog(int partyid)
        {
            bool returnValue;
            using (dalCommand cmd = NewCommand(spGetPartyLog))
            {
                cmd.NewParameter.Int32Parameter("@PartyId", partyid);
                returnValue = cmd.ExecuteScalarBool();
            }
            return returnValue;
        }

        /// <summary>
        /// Calls a scalar SQL function directly with the party id bound as a parameter and reads
        /// the result as a bool.
        /// </summary>
        public bool JudgeHasWebEvents(int partyId)
        {
            var value = false;
            var cmdText = @"SELECT [dbo].[fnJudgeHasWebEvents](@PartyId)";

            using (dalCommand cmd = NewSqlCommand(cmdText))
            {

                cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                value = cmd.ExecuteScalarBool();
            }
            return value;
        }

        /// <summary>
        /// Asks the database whether the named column exists on the table; both names travel as
        /// parameters.
        /// </summary>
        public bool ColumnExists(string table, string column)
        {
            bool doesColumnExist;
            using (dalCommand cmd = NewCommand("Web_ColumnExists"))
            {
                cmd.NewParameter.StringParameter("@Table", table);
                cmd.NewParameter.StringParameter("@Column", column);
                doesColumnExist = cmd.ExecuteScalarBool();
            }
            return doesColumnExist;
        }

        /// <summary>
        /// Filters lookups by group and group value through the base Get helper, which maps rows to
        /// Lookup items.
        /// </summary>
        public Lookups GetLookupsByFilter(string group, string groupValue)
        {
            return Get<Lookups, Lookup>("Web_GetLookupsByFilter", new { Group = group, GroupValue = groupValue });
        }

        /// <summary>
        /// Unlike GetLookupsByFilter, this runs its reader inline and takes no filter.
        /// </summary>
        public Lookups GetAppearanceReasons()
        {
            Lookups lookups = new Lookups();

            using (dalCommand cmd = NewCommand("Web_GetAppearanceReasons"))
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    lookups = Utl.ReaderToCoreObjectCollection<Lookups, Lookup>(reader, true);
                }
            }

            return lookups;
        }

        /// <summary>
        /// Maps rows to Core.Action, fully qualified so it is not confused with System.Action from
        /// the using directives.
        /// </summary>
        public Actions GetActions()
        {
            Actions lookups = new Actions();

            using (dalCommand cmd = NewCommand("Web_GetActions"))
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    // Despite the local's name, the result is an Actions collection.
                    lookups = Utl.ReaderToCoreObjectCollection<Actions, Core.Action>(reader, true);
                }
            }

            return lookups;
        }

        /// <summary>
        /// Records the email and party id through the procedure and returns nothing.
        /// </summary>
        public void UnsubscribeEmail(string email, int partyId)
        {
            using (var cmd = NewCommand("Web_AddEmailToUnsubscribe"))
            {
                    cmd.NewParameter.StringParameter("@Email", email);
                    cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                    cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Returns every persisted text row, with no filter.
        /// </summary>
        public PersistTexts GetPersistTexts()
        {
            using (var cmd = NewCommand("Web_GetPersistText"))
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<PersistTexts, PersistText>(reader, true);
                }
            }
        }

        /// <summary>
        /// Removes by id, passing the party id along with it.
        /// </summary>
        public void RemoveBreachStatement(int id, int partyId)
        {
            using (var cmd = NewCommand("Web_RemoveBreachStatement"))
            {
                cmd.NewParameter.Int32Parameter("@Id", id);
                cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// One procedure serves both add and edit; the id decides which happens on the database
        /// side.
        /// </summary>
        public void AddEditBreachStatement(int id, string title, string text, int partyId)
        {
            using (var cmd = NewCommand("Web_AddEditBreachStatement"))
            {
                cmd.NewParameter.Int32Parameter("@Id", id);
                cmd.NewParameter.StringParameter("@Title", title);
                cmd.NewParameter.StringParameter("@Text", text);
                cmd.NewParameter.Int32Parameter("@PartyId", partyId);
                cmd.ExecuteNonQuery();
            }
        }

        #region ISettingsDataServiceMethods
        /// <summary>
        /// Explicit IDAL implementation: it exposes the base class's Cache only to callers holding
        /// the object as IDAL.
        /// </summary>
        ICache IDAL.Cache
        {
            get
            {
                return this.Cache;
            }
        }
        #endregion
    }
}
