/*
 * Loads and saves a party's web preferences through the user repository collection: e-mail
 * addresses, calendar colours, default docket code filters, the docket viewer splitter position,
 * named grid layouts and a general WebPrefs object. Most calls are keyed by the current user's
 * PartyId. Structured values are stored as XML text. Two private XmlSerializer helpers at the
 * bottom write and read that text; they swallow their own errors and return null or an empty
 * string instead. Most methods create a log entry, write it, record SUCCESS or ERROR with the
 * result or exception, and update it in finally, so a failure becomes a default return value
 * rather than an exception.
 */
using System;
using System.IO;
using System.Xml;
using System.Xml.Serialization;
using System.Collections;
using System.Collections.Generic;
using System.Data.Common;
using Benchmark.Core;
using FENRIZA.AppServices;
using Newtonsoft.Json;

namespace Benchmark.Business
{
    public class WebPreferences : BaseBusiness
    {
        /// <summary>
        /// Each read and write in this class goes through Execute on this collection, passing a
        /// lambda against IUserRepository whose value becomes the method's result.
        /// </summary>
        private IEnumerable<IUserRepository> _userRep;

        /// <summary>
        /// Everything except the repositories goes to BaseBusiness, from which User and the log
        /// entry helpers used below are inherited.
        /// </summary>
        public WebPreferences(ConnectionInfo connection, IUser user,
            IEnumerable<ILog> log,
            IEnumerable<IUserRepository> userRep,
            ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _userRep = userRep;
        }

        // PRIMARY/SECONDARY/TERTIARY EMAIL ADDRESS
        public void SaveEmails(string primary, string secondary, string tertiary)
        {
            // The three addresses are passed on as given, with no logging or error handling here,
            // unlike the methods further down.
            _userRep.Execute(x => x.SaveEmails(User.PartyId, primary, secondary, tertiary));
        }

        public CalendarColors GetCalendarColors()
        {
            // Unlike the other reads, no PartyId is passed, so this call does not choose the
            // colours per party.
            return _userRep.Execute(x => x.GetCalendarColors());
        }

        public UserEmails GetUserEmail()
        {
            return _userRep.Execute(x => x.GetUserEmail(User.PartyId));
        }

        public DocketCodeFilters GetDefaultDocketCodesForParty()
        {
            DocketCodeFilters defaultFilters = new DocketCodeFilters();

            LogEntry logEntry = CreateLogEntry("LOAD WEB DEFAULT DOCKET CODES FOR PARTY");
            WriteLogEntry(logEntry, false);

            string result = string.Empty;
            bool loaded = false;
            try
            {
                result = _userRep.Execute(x => x.GetDefaultDocketCodesForParty(User.PartyId));
                // Set only after the read returns, so an exception inside Execute leaves it false
                // and nothing is written back.
                loaded = true;
                // DeserializeXMLToObject yields null for blank or malformed XML rather than
                // throwing, and that null is handed to the DocketCodeFilters constructor; whether
                // such a value ends in the catch depends on that constructor.
                defaultFilters = new DocketCodeFilters((List<SerializableKeyValuePair<string, DocketCodeFilter>>)DeserializeXMLToObject(result, typeof(List<SerializableKeyValuePair<string, DocketCodeFilter>>)));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = result;
            }
            catch (Exception ex)
            {
                // When the stored value was read but could not be used, the empty default filters
                // are serialized and written back for the party, so a later load reads a valid
                // empty list instead of failing again. The serialized XML is also what gets logged.
                result = SerializeObjectToXML(defaultFilters.ToDBList(), typeof(List<SerializableKeyValuePair<string, DocketCodeFilter>>));
                if (loaded)
                {
                    _userRep.Execute(x => x.SaveDefaultDocketCodesForParty(User.PartyId, result));
                }

                logEntry.ActionResult = "ERROR";
                logEntry.Result = result;
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            // If anything in the try threw before the assignment finished, this is still the empty
            // filter set created at the start.
            return defaultFilters;
        }

        public double GetDocketViewerSplitterLocationForParty()
        {
            double splitterLocation = 0;

            LogEntry logEntry = CreateLogEntry("LOAD WEB DEFAULT DOCKET CODES FOR PARTY");
            WriteLogEntry(logEntry, false);

            try
            {
                string splitterLocationStr = _userRep.Execute(x => x.GetWebPreferenceForParty(User.PartyId, "WebDocketViewerSplitter"));

                // TryParse leaves 0 when the stored text is null, empty or not a number in the
                // current culture, so a party with nothing saved gets 0. Convert.ToString in the
                // save method also uses the current culture, so 0.35 saved under en-US as "0.35"
                // parses back to 0.35.
                Double.TryParse(splitterLocationStr, out splitterLocation);

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = "Splitter Location: " + splitterLocation.ToString();
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.Result = string.Empty;
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            // Callers receive 0 both when nothing is stored and when the read failed, and cannot
            // tell these apart.
            return splitterLocation;
        }

        public Grid GetGridForParty(string uniqueName)
        {
            Grid grid = new Grid();
            grid.Columns = new List<GridColumn>();

            LogEntry logEntry = CreateLogEntry("LOAD WEB GRID FOR PARTY");
            logEntry.AddParam("Grid Unique Name", uniqueName);
            WriteLogEntry(logEntry, false);

            string result = string.Empty;
            try
            {
                result = _userRep.Execute(x => x.GetWebPreferenceForParty(User.PartyId, uniqueName));

                // A blank or malformed stored value makes this null without an exception, so the
                // entry is still logged as SUCCESS; the null check after the try replaces it.
                grid = (Grid)DeserializeXMLToObject(result, typeof(Grid));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = "Grid: " + result;
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.Result = string.Empty;
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            // This catches null from deserialization. When the repository call throws, grid still
            // holds the empty one built at the start, so callers never receive null.
            if (grid == null)
            { 
                grid = new Grid(); 
                grid.Columns = new List<GridColumn>();
            }

            return grid;
        }        

        public WebPrefs GetPreferences()
        {
            string xml = string.Empty;
            WebPrefs prefs = new WebPrefs();

            LogEntry logEntry = CreateLogEntry("LOAD WEB PREFS");

            bool loaded = false;
            try
            {
                xml = _userRep.Execute(x => x.GetWebPrefs(User.PartyId));
                loaded = true;

                prefs = (WebPrefs)DeserializeXMLToObject(xml, typeof(WebPrefs));
                // Blank or malformed XML gives null here and is replaced with a default WebPrefs
                // without reaching the catch, so nothing is saved back in that case.
                if (prefs == null) { prefs = new WebPrefs(); }

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = xml;
            }
            catch (Exception ex)
            {
                // A default WebPrefs is saved over the stored value only when that value was read;
                // a failed read leaves whatever the party had before untouched.
                prefs = new WebPrefs();
                xml = SerializeObjectToXML(prefs, typeof(WebPrefs));
                if (loaded)
                {
                    _userRep.Execute(x => x.SaveWebPrefs(User.PartyId, xml));
                }

                logEntry.ActionResult = "ERROR";
                logEntry.Result = xml;
                logEntry.ErrorInfo = ex.ToString();
            }

            return prefs;
        }

        public bool SaveDefaultDocketCodesForParty(DocketCodeFilters codes)
        {
            LogEntry logEntry = CreateLogEntry("SAVE WEB DEFAULT DOCKET CODES FOR PARTY");
            WriteLogEntry(logEntry, false);

            bool result = false;
            string xml = string.Empty;
            try
            {
                // ToDBList flattens the filters into the same key/value list type that
                // GetDefaultDocketCodesForParty deserializes, so the two must stay in step.
                xml = SerializeObjectToXML(codes.ToDBList(), typeof(List<SerializableKeyValuePair<string, DocketCodeFilter>>));

                // The bool comes from the repository; any exception leaves it false.
                result = _userRep.Execute(x => x.SaveDefaultDocketCodesForParty(User.PartyId, xml));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = xml;
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.Result = "";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return result;
        }

        public int SaveDocketViewerSplitterLocationForParty(double splitterLocation)
        {
            int userPreferenceID = 0;

            LogEntry logEntry = CreateLogEntry("SAVE WEB DOCKET VIEWER SPLITTER LOCATION FOR PARTY");
            WriteLogEntry(logEntry, false);

            try
            {
                // The key "WebDocketViewerSplitter" must match the one read in
                // GetDocketViewerSplitterLocationForParty, and the value is formatted with the
                // current culture that the reader parses with.
                userPreferenceID = _userRep.Execute(x => x.SaveWebPreferenceForParty(
                    User.PartyId,
                    "WebDocketViewerSplitter",
                    "double",
                    Convert.ToString(splitterLocation)));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = "tblUserPreference.UserPreferenceID = " + userPreferenceID.ToString();
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.Result = "";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            // Stays 0 when the save throws, so callers see 0 on failure.
            return userPreferenceID;
        }

        public int SaveGridForParty(string uniqueName, Grid grid)
        {
            int userPreferenceID = 0;

            LogEntry logEntry = CreateLogEntry("SAVE WEB GRID FOR PARTY");
            logEntry.AddParam("Grid Unique Name", uniqueName);
            // The grid is logged as JSON through BaseItem.ToJson, while the stored form is XML.
            logEntry.AddParam("Grid", ((BaseItem)grid).ToJson());
            WriteLogEntry(logEntry, false);

            string xml = "";
            try
            {
                // If serialization fails the helper returns an empty string, and that empty string
                // is still saved; GetGridForParty later reads it back as an empty grid.
                xml = SerializeObjectToXML(grid, typeof(Grid));
                // uniqueName is the same key that GetGridForParty looks up.
                userPreferenceID = _userRep.Execute(x => x.SaveWebPreferenceForParty(
                    User.PartyId,
                    uniqueName,
                    "Benchmark.Core.Grid",
                    xml));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = "tblUserPreference.UserPreferenceID = " + userPreferenceID.ToString();
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.Result = "";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }

            return userPreferenceID;
        }
        
        public void SavePreferences(WebPrefs webprefs)
        {
            LogEntry logEntry = CreateLogEntry("SAVE WEB PREFS");
            WriteLogEntry(logEntry, false);

            string xml = string.Empty;
            try
            {
                xml = SerializeObjectToXML(webprefs, typeof(WebPrefs));
                _userRep.Execute(x => x.SaveWebPrefs(User.PartyId, xml));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = xml;
            }
            catch (Exception ex)
            {
                // The method returns nothing, so a failed save is visible only in this log entry.
                logEntry.ActionResult = "ERROR";
                logEntry.Result = "";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry, false);
            }
        }

        #region XML Serialization

        /// <summary>
        /// Returns null for null, empty or whitespace-only input and also when deserialization
        /// throws. Callers see the same null for "nothing stored" and "unreadable", and they cast
        /// the result to the type they asked for.
        /// </summary>
        private static object DeserializeXMLToObject(string input, Type type)
        {
            if (input == null || string.IsNullOrEmpty(input.Trim())) { return null; }

            object objResult = null;
            XmlSerializer serializer = new XmlSerializer(type);
            StringReader sr = new StringReader(input);
            using (sr)
            {
                try { objResult = serializer.Deserialize(sr); }
                catch (Exception) { }
            }

            return objResult;
        }

        /// <summary>
        /// Returns an empty string, never null, when serialization throws; callers store or log
        /// that empty string as it is.
        /// </summary>
        private static string SerializeObjectToXML(object input, Type type)
        {
            string result = string.Empty;
            XmlSerializer serializer = new XmlSerializer(type);
            StringWriter sw = new StringWriter();

            using (sw)
            {
                try
                {
                    serializer.Serialize(new XmlTextWriter(sw), input);
                    // The text is taken inside the try, so a failure in Serialize leaves result as
                    // the empty string set above.
                    result = sw.ToString();
                }
                catch (Exception)
                {
                }
                finally { sw.Close(); }
            }

            return result;
        }

        #endregion
    }
}
