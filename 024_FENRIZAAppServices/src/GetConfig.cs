using System;
using System.Collections;
using System.Configuration;
using System.Globalization;

namespace FENRIZA.AppServices{
    /// <summary>
    /// Reads typed values from configuration sections whose handler returns an IDictionary.
    /// Overloads without a default throw when the section or key is absent, and overloads with a
    /// default return it instead. Only the IDictionary overloads follow a value starting with '@'
    /// to the AppSetting of that name without the '@'.
    /// </summary>
    public class GetConfig {

        public static IDictionary AsObject(string section) {
            IDictionary d = ConfigurationManager.GetSection(section) as IDictionary;
            if (d == null){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "Config section '{0}' not found in config file",
                    section));
            }
            return d;
        }

        public static string AsUrl(string section, string key) {
            if (section == null || key == null){
                throw new ArgumentNullException("section/key");
            }

            // Check to see if we can user the 'select' value from the specified section
            IDictionary d = ConfigurationManager.GetSection(section) as IDictionary;
            if (d == null){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "Config section '{0}' not found in config file",
                    section));
            }

            // A section without a "select" entry is rejected even when key itself is present.
            object so = d["select"];
            if (so == null){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key 'select' not found in the config section {0}",
                    section));
            }

            // The group is the text before the first '/', so section "urls/live" with select
            // "test" gives "urls/test".
            string subSection = section.Split('/')[0] + "/" + so;

            // So, if the 'select' value exists, get the new subsection 
            // and search the current section for the new subsection
            IDictionary d2 = ConfigurationManager.GetSection(subSection) as IDictionary;

            if (d2 == null){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "The subgroup '{0}' not found in the config section {1}",
                    subSection, section));
            }
            object o = d2[key];
            if (o == null){
                throw new Exception(
                    String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' not found in the config section group '{1}'",
                    key, section));
            }
            string s = o.ToString();
            if (s.Length == 0){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' is an empty string in the config section '{1}'",
                    key, section));
            }
            return s;
        } // GetUrl


        /// <summary>
        /// Unlike the two-argument form, an empty value is returned as it is and not replaced by
        /// defaultVal.
        /// </summary>
        public static string AsUrl(string section, string key, string defaultVal) {
            if (section == null || key == null){
                throw new ArgumentNullException("section/key");
            }

            // Check to see if we can user the 'select' value from the specified section
            IDictionary d = ConfigurationManager.GetSection(section) as IDictionary;
            if (d == null){
                return defaultVal;
            }
            object so = d["select"];
            if (so == null){
                return defaultVal;
            }

            string subSection = section.Split('/')[0] + "/" + so;

            // So, if the 'select' value exists, get the new subsection 
            // and search the current section for the new subsection
            IDictionary d2 = ConfigurationManager.GetSection(subSection) as IDictionary;
            if (d2 == null){
                return defaultVal;
            }
            object o = d2[key];
            if (o == null){
                return defaultVal;
            }
            return o.ToString();
        } // GetUrl()

        public static string AsString(string section, string key) {
            IDictionary d = AsObject(section);
            object o = d[key];
            if (o == null){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' not found in the config section '{1}'",
                    key, section));
            }
            string s = o.ToString();
            if (s.Length == 0){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' is an empty string in the config section '{1}'",
                    key, section));
            }
            return s;
        } // GetString()



        // Overloaded: Gets a string from an IDictionary; a value starting with '@' refers to an AppSetting
        public static string AsString(System.Collections.IDictionary section, string key) {
            string varholder = null;

            if (section[key] == null)
            {
                throw new Exception(
                    String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' not found in the config section",
                    key));
             }
            else
            {
                varholder = Convert.ToString(section[key]);
            }

            // This runs before the '@' check, so an empty value throws instead of being looked up.
            if (varholder.Length == 0)
            {
                throw new Exception(
                    String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' is an empty string in the config section",
                    key));
            }

            if (!varholder.StartsWith("@")) {

                return Convert.ToString(varholder);
            }
 
                // "@Name" is read as AppSetting "Name", and failures there come from AppSetting,
                // not from this section.
                return AppSetting.AsString(varholder.Substring(1));
 
         }

        public static string AsString(string section, string key, string defaultVal) {
            IDictionary d = ConfigurationManager.GetSection(section) as IDictionary;
            if (d != null){
                if (d[key] != null){
                    return d[key].ToString();
                }
                return defaultVal;
            }
            return defaultVal;
        } // GetString()

        /// <summary>
        /// Overloaded: Gets a string from an IDictionary
        /// </summary>
        /// <param name="key">The key of the value to be retrieved.</param>
        /// <param name="section">The section to retrieve the key from.</param>
        /// <param name="default">Default value to use if not found.</param>
        /// <returns>Configuration setting as a string.</returns>
        public static string AsString(IDictionary section, string key, string defaultVal) {
            if (section == null) {
                return defaultVal;
            }
            if (section[key] == null) {
                return defaultVal;
            }

            // A present but empty value is returned as an empty string, not defaultVal.
            string s = Convert.ToString(section[key]);
            if (s.StartsWith("@"))
                return AppSetting.AsString(s.Substring(1), defaultVal);
            return s;
        }

        public static int AsInt(string section, string key) {
            IDictionary d = AsObject(section);
            object o = d[key];
            if (o == null){
                throw new Exception(
                  String.Format(
                     CultureInfo.CurrentUICulture,
                    "Key '{0}' not found in the config section '{1}'",
                    key, section));
            }

            // Convert parses strings with the current culture. A non-numeric value throws
            // FormatException and one beyond Int32 range throws OverflowException.
            return Convert.ToInt32(o);
        } // GetInt()


// Overloaded to support AsInt : revised to support @AppSetting
        public static int AsInt(System.Collections.IDictionary section, string key) {

            // There is no null check on section here, unlike the default-value overloads.
            if (section[key] == null)
            {
                throw new Exception(
                    String.Format(
                     CultureInfo.CurrentUICulture,
                    "Key '{0}' not found in the config section",
                    key));
            }

            // There is no empty-string check, so an empty value reaches Convert.ToInt32 and throws
            // FormatException.
            string varholder = Convert.ToString(section[key]);


            if (!varholder.StartsWith("@"))
            {
                return  Convert.ToInt32(varholder);
            }

            return AppSetting.AsInt(varholder.Substring(1));

        }


        public static int AsInt(string section, string key, int defaultVal) {
            IDictionary d = ConfigurationManager.GetSection(section) as IDictionary;
            if (d != null){
                if (d[key] != null){
                    // The default covers only a missing section or key, and a present value that
                    // does not parse still throws.
                    return Convert.ToInt32(d[key]);
                }
                return defaultVal;
            }
            return defaultVal;
        } // GetInt()


        public static int AsInt(System.Collections.IDictionary section,
            string key, int defaultVal) {

            if (section == null){
                return defaultVal;
            }

            if (section[key] == null)
            {
                return defaultVal;
            }

            String s = Convert.ToString(section[key]);
            if (!s.StartsWith("@")) {
                // The raw object is converted, not the string copy, so a boxed number converts
                // directly.
                return Convert.ToInt32(section[key]);
            }

            return AppSetting.AsInt(s.Substring(1), defaultVal);
        }


        public static bool AsBoolean(string section, string key) {
            IDictionary d = AsObject(section);
            object o = d[key];
            if (o == null){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' not found in the config section '{1}'",
                    key, section));
            }
            // Convert.ToBoolean accepts "true" or "false" in any case, while "1" or "yes" throw
            // FormatException.
            return Convert.ToBoolean(o);
        } // GetBoolean()


// overloaded to support AsBoolean - revised to support @Appsetting
        public static bool AsBoolean(System.Collections.IDictionary section, string key) {

            if (section[key] == null)
            {
                throw new Exception(
                    String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' not found in the config section",
                    key));

            }

            string varholder = Convert.ToString(section[key]);

            if (!varholder.StartsWith("@")) {

                return Convert.ToBoolean(varholder);
            }
            return AppSetting.AsBoolean(varholder.Substring(1));

        } 



        public static bool AsBoolean(string section, string key, bool defaultVal) {
            IDictionary d = ConfigurationManager.GetSection(section) as IDictionary;
            if (d != null){
                if (d[key] != null){
                    return Convert.ToBoolean(d[key]);
                }
                return defaultVal;
            }
            return defaultVal;
        } // GetBoolean()

        /// <summary>
        /// Overloaded: Gets a boolean from an IDictionary
        /// </summary>
        /// <param name="section">The IDictionary that contains the Key.</param>
        /// <param name="key">The key of the value to be retrieved.</param>
        /// <param name="default">default value to use if not found.</param>
        /// <returns>Configuration setting as a boolean.</returns>
        public static bool AsBoolean(System.Collections.IDictionary section,
            string key, bool defaultVal) {

            if (section == null) {
                return defaultVal;
            }
            if (section[key] == null){
                return defaultVal;
            }
            String s = Convert.ToString(section[key]);
            if (s.StartsWith("@"))
                return AppSetting.AsBoolean(s.Substring(1), defaultVal);
            return Convert.ToBoolean(s);
        }

        public static double AsDouble(string section, string key) {
            IDictionary d = AsObject(section);
            object o = d[key];
            if (o == null){
                throw new Exception(
                  String.Format(
                    CultureInfo.CurrentUICulture,
                    "Key '{0}' not found in the config section '{1}'",
                    key, section));
            }
            return Convert.ToDouble(o);
        } // GetDouble()

        /// <summary>
        /// Overloaded: Gets a double from an IDictionary
        /// </summary>
        /// <param name="section">The IDictionary that contains the key.</param>
        /// <param name="key">The key of the value to be retrieved.</param>
        /// <returns>Configuration setting as a double.</returns>
        public static double AsDouble(System.Collections.IDictionary section, string key) {

            if (section[key] == null)
            {
                throw new Exception(
                     String.Format(
                        CultureInfo.CurrentUICulture,
                        "Key '{0}' not found in the config section",
                        key));
            }

            string s = Convert.ToString(section[key]);
            if (!s.StartsWith("@")) {
                // This is parsed with the current culture, so the decimal separator follows the
                // thread culture.
                return Convert.ToDouble(s);
            }
            return AppSetting.AsDouble(s.Substring(1));
        }
        // GetDouble()

        public static double AsDouble(string section, string key, double defaultVal) {
            IDictionary d = ConfigurationManager.GetSection(section) as IDictionary;
            if (d != null){
                if (d[key] != null){
                    return Convert.ToDouble(d[key]);
                }
                return defaultVal;
            }
            return defaultVal;
        } // GetDouble()

        /// <summary>
        /// Overloaded: Gets a double from an IDictionary
        /// </summary>
        /// <param name="section">The IDictionary containing the Key.</param>
        /// <param name="key">The key of the value to be retrieved.</param>
        /// <param name="default">Default value to use if not found.</param>
        /// <returns>Configuration setting as a double.</returns>
        public static double AsDouble(System.Collections.IDictionary section,
            string key, double defaultVal) {

            if (section == null) {
                return defaultVal;
            }
            if (section[key] == null) {
                return defaultVal;
            }
            String s = Convert.ToString(section[key]);
            if (!s.StartsWith("@")) {
                return Convert.ToDouble(section[key]);
            }

            return AppSetting.AsDouble(s.Substring(1), defaultVal);
        }
 
        /// <summary>
        /// When the section itself is missing this throws instead of returning false, because
        /// AsObject throws.
        /// </summary>
        public static bool Exists(string section, string key) {
            IDictionary d = AsObject(section);
            object o = d[key];
            return o != null;
        } // Exists


       /// <summary>
        /// Overloaded: checks if key exists
        /// </summary>
        /// <param name="section">The section the key is in.</param>
        /// <param name="key">The key that you are looking for.</param>
        public static bool Exists(System.Collections.IDictionary section, string key) {
            // A null section throws NullReferenceException.
            return (section[key] != null);
        } // Exists

    } // class


} // namespace
