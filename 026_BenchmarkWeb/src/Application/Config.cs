/*
 * Adds to the database any rights, web rights and settings that are declared as enum members but
 * missing from their tables, and copies two values from the web.config in the Config folder into
 * the application's root web.config. AddMissingRightsAndSettings joins one conditional insert per
 * enum member, built from that member's attribute, into a single batch run on one connection. Any
 * failure is written as a log entry instead of being thrown. UpdateWebConfig also sets
 * Current.BenchmarkDataServiceURL and saves the root config only when a value changed.
 */
using System;
using System.Configuration;
using System.Data.SqlClient;
using System.Dynamic;
using System.Linq;
using System.Text;
using System.Web.Configuration;
using Benchmark.Business.Config;
using Dapper;
using SettingAttribute = Benchmark.Business.Config.SettingAttribute;

namespace BenchmarkWeb.Application
{
    public static class Config
    {
        public static void AddMissingRightsAndSettings()
        {
            try
            {
                // The batch holds the rights first, then the settings, then the web rights. Each
                // statement checks for an existing row first, so running it again inserts only
                // rows that are still missing.
                var sql = AddMissingRights() + AddMissingSettings() + AddMissingWebRights();
                using (var conn = new SqlConnection(Current.ConnectionInfo.ConnectionString))
                {
                    conn.Open();
                    conn.Execute(sql);
                }
            }
            catch (Exception ex)
            {
                // The outer empty catch swallows a failure while logging, so the caller never sees
                // an exception from this method.
                try
                {
                    var entry = new Benchmark.Core.LogEntry();
                    // Reading Current.User can throw, for example when there is no user context.
                    // The empty catch leaves those fields unset, and finally still records the
                    // action and the exception text.
                    try
                    {
                        entry.ApplicationPath =Current.User.ApplicationPath;
                        entry.DisplayName = Current.User.DisplayName;
                        entry.PartyId = Current.User.PartyId;
                        entry.RawUrl = Current.User.RawUrl;
                        entry.SessionId = Current.User.SessionId;
                        entry.Url = Current.User.Url;
                        entry.UrlReferrer = Current.User.UrlReferrer;
                        entry.UserAgent = Current.User.UserAgent;
                        entry.UserHostAddress = Current.User.UserHostAddress;
                        entry.UserHostName = Current.User.UserHostName;
                    }
                    catch { }
                    finally 
                    {
                        entry.Action = "UNHANDLED ERROR";
                        entry.ErrorInfo = ex.ToString();
                    }
                    DataAccess.GetCourtCaseService().WriteLogEntry(entry, false);
                }
                catch { }
            }
        }

        private static string AddMissingWebRights()
        {
            var sb = new StringBuilder();
            var t = typeof(WebRights);
            // Each member must carry a WebRightAttribute. If one lacks it, indexing [0] throws
            // before any SQL runs, so nothing is inserted and the error is only logged.
            foreach(var right in Enum.GetValues(typeof(WebRights)).Cast<WebRights>())
            {
                var attribute  = (WebRightAttribute)t.GetMember(right.ToString())[0].GetCustomAttributes(typeof(WebRightAttribute), false)[0];
                sb.AppendLine(AddMissingWebRight(right.ToString(), attribute.Description, attribute.Category));
            }
            return sb.ToString();
        }

        private static  string AddMissingWebRight(string name, string description, string category)
        {
            // Doubling single quotes keeps text such as it's valid inside the SQL literal as
            // 'it''s'. The name is not escaped because enum member names are identifiers and
            // cannot hold quotes.
            description = description?.Replace("'", "''");
            category = category?.Replace("'", "''");
            // A null description or category concatenates as an empty string, so the column gets
            // '' rather than NULL.
            return "if not exists(select * from tblwebright where rightname = '" + name + "') insert into tblwebright(rightdescription, rightname, rightcategory, createdate, createbyuserid, modifybyuserid, modifydate) values('" + description + "', '" + name + "', '" + category + "', getdate(), 0, 0, getdate())";
        }

        private static string AddMissingRights()
        {
            var sb = new StringBuilder();
            var t = typeof(Rights);
            foreach (var right in Enum.GetValues(typeof(Rights)).Cast<Rights>())
            {
                // As with web rights, a member without a RightAttribute throws here, and the whole
                // batch is abandoned.
                var attribute = (RightAttribute)t.GetMember(right.ToString())[0].GetCustomAttributes(typeof(RightAttribute), false)[0];
                sb.AppendLine(AddMissingRight(right.ToString(), attribute.Description, attribute.Category, attribute.Type));
            }
            return sb.ToString();
        }

        private static  string AddMissingSettings()
        {
            // If the SettingsGroup key is absent, the value is null and every inserted row gets an
            // empty settinggroup.
            var settinggroup = ConfigurationManager.AppSettings["SettingsGroup"];
            var sb = new StringBuilder();
            var t = typeof(Benchmark.Business.Config.Settings);
            foreach (var setting in Enum.GetValues(typeof(Benchmark.Business.Config.Settings)).Cast<Benchmark.Business.Config.Settings>())
            {
                var attribute = (SettingAttribute)t.GetMember(setting.ToString())[0].GetCustomAttributes(typeof(SettingAttribute), false)[0];
                sb.AppendLine(AddMissingSetting(settinggroup, setting.ToString(), attribute.Description, attribute.Category, attribute.DataType, attribute.DefaultValue));
            }
            return sb.ToString();
        }

        private static  string AddMissingRight(string name, string description, string category, string type)
        {
            description = description?.Replace("'", "''");
            category = category?.Replace("'", "''");
            type = type?.Replace("'", "''");
            return "if not exists(select * from tblright where rightname = '" + name + "') insert into tblright(rightdescription, righttype, rightname, rightcategory, createdate, createbyuserid, modifybyuserid, modifydate) values('" + description + "', '" + type + "', '" +  name + "', '" + category + "', getdate(), 0, 0, getdate())";
        }

        private static  string AddMissingSetting(string settinggroup, string name, string description, string category, string type, string defaultvalue)
        {
            description = description?.Replace("'", "''");
            defaultvalue = defaultvalue?.Replace("'", "''");
            settinggroup = settinggroup?.Replace("'", "''");
            category = category?.Replace("'", "''");
            type = type?.Replace("'", "''");
            // The default value fills both settingvalue and defaultvalue, so a new setting starts
            // at its default. Rows that already exist keep their stored value because the check
            // matches on settingkey alone.
            return "if not exists(select * from tblsetting where settingkey = '" + name + "') insert into tblsetting(settinggroup, settingkey, settingdescription, settingcategory, settingvalue, defaultvalue, settingdatatype, createdate, createbyuserid, modifybyuserid, modifydate) values('" + settinggroup + "', '" + name + "', '" + description + "', '" + category + "', '" + defaultvalue + "', '" + defaultvalue + "', '" + type + "', getdate(), 0, 0, getdate())";
        }

        public static void UpdateWebConfig()
        {
            // The Config folder's web.config is the source of truth; its values are pushed into
            // the root configuration opened below.
            var webConfig = WebConfigurationManager.OpenWebConfiguration("~/Config/");
            var maxRequestLength = ((webConfig.SectionGroups["system.web"].Sections["httpRuntime"] as HttpRuntimeSection)).MaxRequestLength;
            // If the source lacks the BenchmarkServiceUrl key, this line throws before anything in
            // the root config is changed.
            var benchmarkServiceUrl = ((webConfig.GetSection("appSettings") as AppSettingsSection)).Settings["BenchmarkServiceUrl"].Value;

            var currentWebConfig = WebConfigurationManager.OpenWebConfiguration("~");
            var httpRuntime = (currentWebConfig.SectionGroups["system.web"].Sections["httpRuntime"] as HttpRuntimeSection);
            var isModified = false;
            if (httpRuntime.MaxRequestLength != maxRequestLength)
            {
                httpRuntime.MaxRequestLength = maxRequestLength;
                isModified = true;
            }
            var appSection = currentWebConfig.GetSection("appSettings") as AppSettingsSection;
            if (!appSection.Settings.AllKeys.Contains("BenchmarkServiceUrl"))
            {
                appSection.Settings.Add(new KeyValueConfigurationElement("BenchmarkServiceUrl", benchmarkServiceUrl));
                isModified = true;
            }
            else if (appSection.Settings["BenchmarkServiceUrl"].Value.ToLower() != benchmarkServiceUrl.ToLower())
            {
                appSection.Settings["BenchmarkServiceUrl"].Value = benchmarkServiceUrl;
                isModified = true;
            }

            // "NONE" marks the data service URL as unset, both when the key is absent and when its
            // value is blank or whitespace only.
            if (appSection.Settings.AllKeys.Contains("BenchmarkDataServiceURL"))
            {
                Current.BenchmarkDataServiceURL = appSection.Settings["BenchmarkDataServiceURL"].Value;
                if (Current.BenchmarkDataServiceURL.Trim().Length == 0)
                {
                    Current.BenchmarkDataServiceURL = "NONE";
                }
            }
            else
            {
                Current.BenchmarkDataServiceURL = "NONE";
            }

            // Writing the root web.config makes ASP.NET restart the application, so the file is
            // saved only when a value actually differs.
            if (isModified)
            {
                currentWebConfig.Save();
            }
        }
    }
}
