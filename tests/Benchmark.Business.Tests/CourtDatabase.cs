using System;
using System.Collections.Generic;
using System.Data;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting.Attributes;
using RenreTia.Tests;

namespace BusinessTestDoubles
{
    /// <summary>
    /// The court database the legacy business objects (010 cGlobal over CourtDataLayer) read, on the fake SQL
    /// Server: version and rights rows, the signed-in user, every court setting at its default, the table rows a
    /// test adds; any other table load gets its columns and no rows.
    /// </summary>
    public sealed class CourtDatabase : IDisposable
    {
        private readonly List<string> _answered = new List<string>();

        public FakeSqlServer Server { get; } = new FakeSqlServer();

        public CourtDatabase(int partyId, string settingsGroup)
        {
            Add("DBVersion FROM tblVersion", Values("DBVersion", "2.8.0.0"));
            Add("AppName FROM tblVersion", Values("AppName", "Court"));
            var noRights = new DataTable();
            noRights.Columns.Add("RightID", typeof(int));
            Add("win_LoadUserRoleRights_2_4", noRights);
            var user = new DataTable();
            foreach (var c in new[] { "UserActive", "FirstName", "LastOrBusinessName", "MiddleName", "SuffixName", "UserPassword", "UserLogin" })
                user.Columns.Add(c, typeof(string));
            user.Columns.Add("UserRoleID", typeof(int));
            user.Columns.Add("PartyID", typeof(int));
            user.Rows.Add("True", "ANNE", "CLERK", "", "", "", "aclerk", 2, partyId);
            Add("win_GetUserInfo_2_4", user);
            Add("win_UserPreferencesPartyID_2_4", TableOf(typeof(cUserPreference)));
            var settings = new List<Dictionary<string, object>>();
            foreach (var p in typeof(cSettings).GetProperties())
            {
                var item = (SettingsItem)Attribute.GetCustomAttribute(p, typeof(SettingsItem), true);
                if (item != null)
                    settings.Add(new Dictionary<string, object> { { "SettingID", 100 + settings.Count }, { "SettingGroup", settingsGroup }, { "SettingKey", p.Name }, { "SettingValue", item.DefaultValue } });
            }
            Add("FROM tblSetting WHERE SettingGroup", TableOf(typeof(cSetting), settings.ToArray()));
            Server.Responder = c => (Answer != null ? Answer(c) : null) ?? ColumnsOnly(c);
        }

        public string ConnectionString => Server.ConnectionString;

        /// <summary>Asked first for each statement (with its parameter values): the rows to answer, or null.</summary>
        public Func<FakeSqlServer.SqlCall, DataTable> Answer { get; set; }

        /// <summary>Rows of a table class (its DBColumn properties) answering statements that hold the text.</summary>
        public void Add(string textContains, Type rowType, params Dictionary<string, object>[] rows)
        {
            Add(textContains, TableOf(rowType, rows));
        }

        private void Add(string textContains, DataTable table)
        {
            _answered.Add(textContains);
            Server.AddResult(textContains, table);
        }

        /// <summary>"SELECT a, b FROM ..." that no test answers: the columns asked for, no rows.</summary>
        private DataTable ColumnsOnly(FakeSqlServer.SqlCall call)
        {
            string text = call.Text.Trim();
            if (text.StartsWith("SET NOCOUNT ON;", StringComparison.OrdinalIgnoreCase)) text = text.Substring(15);
            int from = text.IndexOf(" FROM ", StringComparison.OrdinalIgnoreCase);
            if (!text.StartsWith("SELECT ", StringComparison.OrdinalIgnoreCase) || from < 0 || text.StartsWith("SELECT *")) return null;
            foreach (var key in _answered)
                if (text.IndexOf(key, StringComparison.OrdinalIgnoreCase) >= 0) return null;
            var table = new DataTable();
            foreach (var column in text.Substring(7, from - 7).Split(','))
            {
                var name = column.Trim().Trim('[', ']');
                if (name.Length > 0 && !table.Columns.Contains(name)) table.Columns.Add(name, typeof(string));
            }
            return table;
        }

        private static DataTable Values(string column, string value)
        {
            var t = new DataTable();
            t.Columns.Add(column, typeof(string));
            t.Rows.Add(value);
            return t;
        }

        /// <summary>
        /// The columns of a table class; a value not given is NULL (the class reads it as its type's zero).
        /// The linked fake server sends int, bit, datetime, float and text columns: money and smallint values
        /// arrive as text, which the table classes refuse, so those columns stay NULL in the tests it runs.
        /// </summary>
        private static DataTable TableOf(Type rowType, params Dictionary<string, object>[] rows)
        {
            var t = new DataTable();
            foreach (var p in rowType.GetProperties())
            {
                if (Attribute.GetCustomAttribute(p, typeof(DBColumn), true) == null || t.Columns.Contains(p.Name)) continue;
                t.Columns.Add(p.Name, p.PropertyType);
            }
            foreach (var values in rows)
            {
                var r = t.NewRow();
                foreach (var kv in values) r[kv.Key] = kv.Value;
                t.Rows.Add(r);
            }
            return t;
        }

        public void Dispose()
        {
            Server.Dispose();
        }
    }
}
