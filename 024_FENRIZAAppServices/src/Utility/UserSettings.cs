/*
 * Keeps per-user string settings as key/value rows in a DataSet that is stored as an XML file with
 * its schema. Win loads the file on construction, creating it first if absent. Lookups and writes
 * then go to the in-memory table, and the file is rewritten only by Save or Dispose. Web cannot be
 * constructed.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;

namespace FENRIZA.AppServices.Utility
{
    public class UserSettings
    {
        #region Constructor
        private UserSettings()
        {
        }
        #endregion
        #region Win
        public class Win : IDisposable
        {
            #region Variables
            private DataTable _settingsTable = new DataTable();
            private DataSet _dataSettings = new DataSet();
            /// <summary>
            /// The file sits under the per-user application data folder that
            /// Application.UserAppDataPath provides.
            /// </summary>
            private string _userFile = Application.UserAppDataPath + "\\userSettings.xml";
            #endregion

            #region Properties
            #endregion

            #region Constructor
            public Win()
            {
                init();
            }
            #endregion

            #region Methods
            private void init()
            {
                // A missing file is written out with the table schema first. The ReadXml below
                // then finds the Settings table and its two string columns.
                if (!System.IO.File.Exists(_userFile))
                {
                    _dataSettings.DataSetName = "UserSettings";
                    _settingsTable.TableName = "Settings";
                    _settingsTable.Columns.Add("key", typeof(string));
                    _settingsTable.Columns.Add("value", typeof(string));
                    _dataSettings.Tables.Add(_settingsTable);
                    _dataSettings.WriteXml(_userFile, XmlWriteMode.WriteSchema);
                }
                _dataSettings.ReadXml(_userFile);
                // Rebinds to the table as it stands after reading, replacing the instance created
                // by the field initializer.
                _settingsTable = _dataSettings.Tables["Settings"];
            }

            public string GetSetting(string key, string defaultValue)
            {
                string returnVal = string.Empty;
                try
                {
                    foreach (DataRow dr in _settingsTable.Rows)
                    {
                        if (dr["key"].ToString() == key)
                        {
                            returnVal = dr["value"].ToString();
                            break;
                        }
                    }
                    // An empty stored value is treated the same as a missing key: the default is
                    // stored and returned. Any exception, such as a missing Settings table, is
                    // swallowed, and returnVal is returned as it stands.
                    if (returnVal == string.Empty) returnVal = SaveSetting(key, defaultValue);
                }
                catch (Exception)
                {
                }
                return returnVal;
            }

            public string SaveSetting(string key, string val)
            {
                bool foundKey = false;
                try
                {
                    foreach (DataRow dr in _settingsTable.Rows)
                    {
                        if (dr["key"].ToString() == key)
                        {
                            dr["value"] = val;
                            foundKey = true;
                            break;
                        }
                    }
                    // Keys are matched by exact, case-sensitive string comparison, and the first
                    // match is updated. An unmatched key appends a new row. The change stays in
                    // memory, and val is returned even if an exception was swallowed.
                    if (!foundKey)
                    {
                        DataRow newDR = _settingsTable.NewRow();
                        newDR["key"] = key;
                        newDR["value"] = val;
                        _settingsTable.Rows.Add(newDR);
                    }
                }
                catch (Exception)
                {
                }
                return val;
            }

            public void Save()
            {
                // Rewrites the whole file with its schema, so the file always reflects the current
                // in-memory table.
                _dataSettings.WriteXml(_userFile, XmlWriteMode.WriteSchema);
            }
            #endregion
            #region IDisposable
            public void Dispose()
            {
                // Disposing persists any pending changes to the settings file.
                Save();
            }
            #endregion
        }
        #endregion

        #region Web
        public class Web : IDisposable
        {
            #region Constructor
            public Web()
            {
                // Construction always throws, so no Web instance can be created.
                throw new Exception("Web user settings not implemented.");
            }
            #endregion

            #region Methods
            #endregion
            #region IDisposable
            public void Dispose()
            {
            }
            #endregion
        }
        #endregion
    }
}
