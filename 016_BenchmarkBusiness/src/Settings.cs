/*
 * Serves application settings and lookup data and maintains division, case type and court type
 * groups. Each public method hands BaseBussinessHelper.Execute a repository sequence and a lambda
 * naming the repository method to call: the ISettings sequence in every case except court type
 * presentations, which use the ICourtType one. AsBoolean, AsInt32, AsInt64, AsDecimal and AsString
 * all read through objVal, which checks the base class cache before the repository and caches what
 * it fetches for an hour. The template access, breach statement, unsubscribe and logging
 * permission calls pass User.PartyId so the repository knows the acting party. The group add and
 * remove methods also go through the base Logging helper with an action label and their arguments.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Benchmark.Core;
using System.Collections;
using System.Configuration;

namespace Benchmark.Business
{
    public class Settings : BaseBusiness
    {
        #region Settings

        #region [PRIVATE]
        /// <summary>
        /// Repository sequence handed to BaseBussinessHelper.Execute by every setting read and by
        /// every method below except GetCourtTypePresentations.
        /// </summary>
        private IEnumerable<Core.ISettings> _repository;
        /// <summary>
        /// Used only by GetCourtTypePresentations.
        /// </summary>
        private IEnumerable<Core.ICourtType> _courtTypeRep;
        #endregion

        #region [CONTRACTOR]
        /// <summary>
        /// Only the two repositories are kept here. Connection, user, log, settings and cache go to
        /// the base constructor, which is where the User and Cache members used below come from.
        /// </summary>
        public Settings(Core.ConnectionInfo connection, Core.IUser user, IEnumerable<Core.ISettings> repository,
                        IEnumerable<Core.ILog> log, IEnumerable<Core.ICourtType> courtType,
                        Core.ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _courtTypeRep = courtType;
        }
        #endregion

        #region [PUBLIC]

        #region [ActiveJudges]
        public CourtStaffs ActiveJudges()
        {
            return BaseBussinessHelper.Execute<ISettings, CourtStaffs>(_repository, p => p.GetActiveJudges());
        }
        #endregion
        #region [AsBoolean]
        /// <summary>
        /// Reads the setting as text and lowercases it, so "YES" and "True" both give true. Any
        /// text outside the listed cases also gives false, for example "y" or "2". A missing
        /// setting reaches the switch as "" and gives false.
        /// </summary>
        public bool AsBoolean(string p)
        {
            bool result = false;
            switch (AsString(p).ToLower())
            {
                // "-1" is grouped with the false values, so a setting stored as -1 reads as false.
                case "-1":
                case "no":
                case "false":
                case "0":
                case "f":
                case "":
                    result = false;
                    break;
                case "true":
                case "yes":
                case "1":
                case "t":
                    result = true;
                    break;
            }

            return result;
        }
        #endregion
        #region [GetPersistTexts]
        public Core.PersistTexts GetPersistTexts()
        {
            return BaseBussinessHelper.Execute<ISettings, Core.PersistTexts>(_repository, p => p.GetPersistTexts());
        }
        #endregion
        #region [GetFieldDefaults]
        /// <summary>
        /// The table name goes to the repository unchanged; no checking happens here.
        /// </summary>
        public Core.FieldDefaults GetFieldDefaults(string tableName)
        {
            return BaseBussinessHelper.Execute<ISettings, Core.FieldDefaults>(_repository, p => p.GetFieldDefaults(tableName));
        }
        #endregion
        #region [GetAppearanceReasons]
        public Core.Lookups GetAppearanceReasons()
        {
            return BaseBussinessHelper.Execute<ISettings, Core.Lookups>(_repository, p => p.GetAppearanceReasons());
        }
        #endregion
        #region [GetLookupsByFilter]
        public Core.Lookups GetLookupsByFilter(string filter, string filterValue)
        {
            return BaseBussinessHelper.Execute<ISettings, Core.Lookups>(_repository, p => p.GetLookupsByFilter(filter, filterValue));
        }
        #endregion
        #region [GetActions]
        public Core.Actions GetActions()
        {
            return BaseBussinessHelper.Execute<ISettings, Core.Actions>(_repository, p => p.GetActions());
        }
        #endregion

        #region [AsInt32]
        /// <summary>
        /// Returns 0 when the setting is missing, when objVal swallowed an error, or when
        /// conversion throws. For example, "42" gives 42 and "abc" gives 0.
        /// </summary>
        public int AsInt32(string settingKey)
        {
            int result = 0;
            // After the first read, objVal returns the cached value as a string. Later conversions
            // therefore parse text: "12.5" throws and yields 0 here, whereas the decimal 12.5
            // fetched from the repository would convert to 12.
            object val = objVal(settingKey);

            try
            {
                if (val != null)
                    result = Convert.ToInt32(val);
            }
            catch (Exception)
            { }

            return result;
        }
        #endregion

        #region [AsDecimal]
        /// <summary>
        /// Same defaulting as AsInt32, with 0.0m as the fallback. Text from the cache is parsed
        /// with Convert.ToDecimal, which follows the current culture's number format.
        /// </summary>
        public decimal AsDecimal(string settingKey)
        {
            decimal result = 0.0m;
            object val = objVal(settingKey);

            try
            {
                if (val != null)
                    result = Convert.ToDecimal(val);
            }
            catch (Exception)
            { }

            return result;
        }
        #endregion

        #region [AsInt64]
        /// <summary>
        /// Same defaulting as AsInt32 but widened to Int64. A value such as "3000000000", which
        /// overflows Int32, converts here.
        /// </summary>
        public Int64 AsInt64(string settingKey)
        {
            Int64 result = 0;
            object val = objVal(settingKey);

            try
            {
                if (val != null)
                    result = Convert.ToInt64(val);
            }
            catch (Exception)
            { }

            return result;
        }
        #endregion

        #region [AsString]
        /// <summary>
        /// Convert.ToString(object) turns null into an empty string, so a missing setting comes
        /// back as "" rather than null. AsBoolean relies on this.
        /// </summary>
        public string AsString(string settingKey)
        {
            return Convert.ToString(objVal(settingKey));
        }
        #endregion

        #region [CASE TYPES]
        public CourtCaseTypes CaseTypes()
        {
            return BaseBussinessHelper.Execute<ISettings, CourtCaseTypes>(_repository, p => p.GetCaseTypes());
        }
        #endregion

        #region [DocumentTemplateAccesses]
        /// <summary>
        /// Looks up access for the given party id. GetCurrentDocumentTemplateAccess makes its own
        /// repository call with the same argument.
        /// </summary>
        public DocumentTemplateAccesses GetDocumentTemplateAccess(int partyId)
        {
            return BaseBussinessHelper.Execute<ISettings, DocumentTemplateAccesses>(_repository, p => p.GetDocumentTemplateAccess(partyId));
        }
        public DocumentTemplateAccesses GetCurrentDocumentTemplateAccess(int partyId)
        {
            return BaseBussinessHelper.Execute<ISettings, DocumentTemplateAccesses>(_repository, p => p.GetCurrentDocumentTemplateAccess(partyId));
        }
        /// <summary>
        /// Add and remove share the same repository method, AddDocumentTemplateSignAccessParty. The
        /// final flag distinguishes them: true here, false in
        /// RemoveDocumentTemplateSignAccessParty.
        /// </summary>
        public void AddDocumentTemplateSignAccessParty(int partyId)
        {
            BaseBussinessHelper.Execute<ISettings>(_repository, p => p.AddDocumentTemplateSignAccessParty(partyId, User.PartyId, true));
        }
        public void RemoveDocumentTemplateSignAccessParty(int partyId)
        {
            BaseBussinessHelper.Execute<ISettings>(_repository, p => p.AddDocumentTemplateSignAccessParty(partyId, User.PartyId, false));
        }
        public void RemoveBreachStatement(int id)
        {
            BaseBussinessHelper.Execute<ISettings>(_repository, p => p.RemoveBreachStatement(id, User.PartyId));
        }
        /// <summary>
        /// One repository call handles both cases for the given id, and the acting party is
        /// recorded with it.
        /// </summary>
        public void AddEditBreachStatement(int id, string title, string text)
        {
            BaseBussinessHelper.Execute<ISettings>(_repository, p => p.AddEditBreachStatement(id, title, text, User.PartyId));
        }
        #endregion

        #region [UnsubscribeEmail]
        /// <summary>
        /// The email text is passed as given, along with the acting party.
        /// </summary>
        public void UnsubscribeEmail(string email)
        {
            BaseBussinessHelper.Execute<ISettings>(_repository, p => p.UnsubscribeEmail(email, User.PartyId));
        }
        #endregion


        #region [CourtTypePresentations]
        public CourtTypePresentations GetCourtTypePresentations()
        {
            return BaseBussinessHelper.Execute<ICourtType, CourtTypePresentations>(_courtTypeRep, p => p.GetPresentations());
        }
        #endregion

        #region [LogForParty]
        /// <summary>
        /// Asks the repository whether the current user's party can log; the party is taken from
        /// User and not passed in.
        /// </summary>
        public bool LogForParty()
        {
            return BaseBussinessHelper.Execute<ISettings, bool>(_repository, p => p.CanPartyLog(User.PartyId));
        }
        #endregion

        #region [GetQueryId]
        /// <summary>
        /// Both strings go to the repository as given, and the int it returns is passed straight
        /// back.
        /// </summary>
        public int GetQueryId(string queryKey, string queryType)
        {
            return BaseBussinessHelper.Execute<ISettings, int>(_repository, p => p.GetQueryId(queryKey, queryType));
        }
        #endregion

        #region [GetSettingByKeyAndCategory]
        public Setting GetSettingByKeyAndCategory(string key, string category)
        {
            return BaseBussinessHelper.Execute<ISettings, Setting>(_repository, p => p.GetSettingByKeyAndCategory(key,category));
        }
        #endregion

        #endregion

        #region [PRIVATE METHODS]

        /// <summary>
        /// Cache keys are the raw setting keys. When no cache exists, every call goes to the
        /// repository. Any exception is swallowed, so callers receive null, or whatever val already
        /// held, and fall back to their own defaults.
        /// </summary>
        private object objVal(string settingKey)
        {
            // if value exists in the cache then return value from cache
            object val = null;
            try
            {
                // Wrapping the repository read in a lambda lets the miss branch and the no-cache
                // branch share it and run it only when needed.
                Func<object> callRepository = () =>
                {
                    return BaseBussinessHelper.Execute<ISettings, object>(_repository, p => p.GetSettingValue(settingKey));
                };

                if (Cache.Exists())
                {
                    if (Cache.Contains(settingKey))
                    {
                        // Hits are returned as strings, not as the stored object, so callers
                        // convert from text.
                        val = Convert.ToString(Cache.Get<object>(settingKey));
                    }
                    else
                    {
                        val = callRepository();
                        // Inserted with an absolute expiry one hour from now in UTC and a zero
                        // sliding window, so reads do not extend the entry. Because val is
                        // assigned before Insert, a failed insert still returns the fetched value.
                        Cache.Insert(settingKey, val, DateTime.UtcNow.AddHours(1), TimeSpan.Zero);
                    }
                }
                else
                {
                    val = callRepository();
                }
            }
            catch
            { }

            return val;
        }
        #endregion

        #endregion

        #region [PUBLIC]

        #region DIVISION
        /// <summary>
        /// The repository call is handed to the base Logging helper as a delegate, along with an
        /// action label, a true flag and the id as its argument.
        /// </summary>
        public void RemoveDivisionGroup(int divisiongroupid)
        {
            Logging("REMOVE DIVISION GROUP", () =>
                BaseBussinessHelper.Execute<ISettings>(_repository, p => p.RemoveDivisionGroup(divisiongroupid))
            , true, divisiongroupid);
        }
        public void RemoveDivisionGroupItem(int divisiongroupitemid)
        {
            Logging("REMOVE DIVISION GROUP ITEM", () =>
                BaseBussinessHelper.Execute<ISettings>(_repository, p => p.RemoveDivisionGroupItem(divisiongroupitemid))
            , true, divisiongroupitemid);
        }
        #endregion

        #region Case Type
        public void RemoveCaseTypeGroup(int casetypegroupid)
        {
            Logging("REMOVE CASE TYPE GROUP", () =>
                BaseBussinessHelper.Execute<ISettings>(_repository, p => p.RemoveCaseTypeGroup(casetypegroupid))
            , true, casetypegroupid);
        }
        public void RemoveCaseTypeGroupItem(int casetypegroupitemid)
        {
            Logging("REMOVE CASE TYPE GROUP ITEM", () =>
                BaseBussinessHelper.Execute<ISettings>(_repository, p => p.RemoveCaseTypeGroupItem(casetypegroupitemid))
            , true, casetypegroupitemid);
        }
        #endregion

        #region Court Type
        /// <summary>
        /// Uses the generic Logging&lt;int&gt; so the int produced by the repository's
        /// AddDivisionGroup is returned to the caller. The arguments go in an explicit object
        /// array; the remove methods pass a single id.
        /// </summary>
        public int AddDivisionGroup(string description)
        {
            return Logging<int>("ADD DIVISION GROUP", () =>
                BaseBussinessHelper.Execute<ISettings, int>(_repository, p => p.AddDivisionGroup(description))
            , true, new object[] { description });
        }
        public int AddDivisionGroupItem(int divisiongroupid, int divisionid)
        {
            return Logging<int>("ADD DIVISION GROUP ITEM", () =>
                BaseBussinessHelper.Execute<ISettings, int>(_repository, p => p.AddDivisionGroupItem(divisiongroupid, divisionid))
            , true, new object[] { divisiongroupid, divisionid });
        }
        /// <summary>
        /// The description and court type group id go to the repository together, and both are
        /// passed to Logging as arguments.
        /// </summary>
        public int AddCaseTypeGroup(string description, int courttypegroupid)
        {
            return Logging<int>("ADD CASE TYPE GROUP", () =>
                BaseBussinessHelper.Execute<ISettings, int>(_repository, p => p.AddCaseTypeGroup(description, courttypegroupid))
            , true, new object[] { description, courttypegroupid });
        }
        public int AddCaseTypeGroupItem(int casetypegroupid, int casetypeid)
        {
            return Logging<int>("ADD CASE TYPE GROUP ITEM", () =>
                BaseBussinessHelper.Execute<ISettings, int>(_repository, p => p.AddCaseTypeGroupItem(casetypegroupid, casetypeid))
            , true, new object[] { casetypegroupid, casetypeid });
        }
        public int AddCourtTypeGroup(string description)
        {
            return Logging<int>("ADD COURT TYPE GROUP", () =>
                BaseBussinessHelper.Execute<ISettings, int>(_repository, p => p.AddCourtTypeGroup(description))
            , true, new object[] { description });
        }
        public int AddCourtTypeGroupItem(int courttypegroupid, int courttypeid)
        {
            return Logging<int>("ADD COURT TYPE GROUP ITEM", () =>
                BaseBussinessHelper.Execute<ISettings, int>(_repository, p => p.AddCourtTypeGroupItem(courttypegroupid, courttypeid))
            , true, new object[] { courttypegroupid, courttypeid });
        }
        /// <summary>
        /// Follows the same Logging pattern as the division and case type remove methods, with its
        /// own action label.
        /// </summary>
        public void RemoveCourtTypeGroup(int courttypegroupid)
        {
            Logging("REMOVE COURT TYPE GROUP", () =>
                BaseBussinessHelper.Execute<ISettings>(_repository, p => p.RemoveCourtTypeGroup(courttypegroupid))
            , true, courttypegroupid);
        }
        public void RemoveCourtTypeGroupItem(int courttypegroupitemid)
        {
            Logging("REMOVE COURT TYPE GROUP ITEM", () =>
                BaseBussinessHelper.Execute<ISettings>(_repository, p => p.RemoveCourtTypeGroupItem(courttypegroupitemid))
            , true, courttypegroupitemid);
        }
        #endregion
        #endregion
    }
}
