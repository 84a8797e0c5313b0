using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Typed configuration value. SettingDataType picks the target type, and an empty SettingValue
    /// falls back to DefaultValue.
    /// </summary>
    [Serializable]
    [DataContract]
    public class Setting : BaseItem<Setting>
    {
        #region Properties
        /// <summary>
        /// The default value for the Setting.
        /// </summary>
        [DataMember]
        public string DefaultValue { get; set; }

        /// <summary>
        /// The type of the data contained in the Setting, used to convert to correct type.
        /// </summary>
        /// <seealso cref="GetSettingType()"/>
        [DataMember]
        public string SettingDataType { get; set; }

        /// <summary>
        /// The unique identifier of the Setting within the Benchmark Database.
        /// </summary>
        [DataMember]
        public int SettingId { get; set; }

        /// <summary>
        /// The key of the Setting.
        /// </summary>
        [DataMember]
        public string SettingKey { get; set; }

        /// <summary>
        /// The user defined value for the Setting.
        /// </summary>
        [DataMember]
        public string SettingValue { get; set; }
        #endregion

        #region Methods

        #region As methods

        /// <summary>
        /// Returns the <b>SettingValue</b> as a <see cref="T:System.Boolean"/>, or nothing if it cannot be converted correctly
        /// </summary>
        /// <returns></returns>
        public bool? AsBool()
        {
            bool? result = null;
            // A non-boolean setting type returns null even when the value would parse.
            if (GetSettingType() == typeof(Boolean))
            {
                bool temp;
                // An unparsable SettingValue also falls back to DefaultValue; for example
                // SettingValue "yes" with DefaultValue "true" gives true.
                if (!String.IsNullOrEmpty(SettingValue) && Boolean.TryParse(SettingValue, out temp))
                {
                    result = temp;
                }
                else if (!String.IsNullOrEmpty(DefaultValue) && Boolean.TryParse(DefaultValue, out temp))
                {
                    result = temp;
                }
            }
            return result;
        }

        /// <summary>
        /// Returns the <b>SettingValue</b> as a <see cref="T:System.Boolean"/>, defaults to false
        /// </summary>
        /// <returns></returns>
        public bool ToBool()
        {
            // Skips the type check and the default; null, empty or unparsable values all give
            // false.
            bool val = false;
            Boolean.TryParse(SettingValue, out val);
            return val;
        }

        /// <summary>
        /// Returns the <b>SettingValue</b> as a <see cref="T:System.DateTime"/>, or nothing if it cannot be converted correctly
        /// </summary>
        /// <returns></returns>
        public DateTime? AsDateTime()
        {
            DateTime? result = null;
            if (GetSettingType() == typeof(DateTime))
            {
                DateTime temp;
                // Parsing follows the current culture, so the same text can yield different dates
                // on different machines.
                if (!String.IsNullOrEmpty(SettingValue) && DateTime.TryParse(SettingValue, out temp))
                {
                    result = temp;
                }
                else if (!String.IsNullOrEmpty(DefaultValue) && DateTime.TryParse(DefaultValue, out temp))
                {
                    result = temp;
                }
            }
            return result;
        }

        /// <summary>
        /// Returns the <b>SettingValue</b> as a <see cref="T:System.Int32"/>, or nothing if it cannot be converted correctly
        /// </summary>
        /// <returns></returns>
        public int? AsInt()
        {
            int? result = null;
            if (GetSettingType() == typeof(int))
            {
                int temp;
                // Values outside the Int32 range fail TryParse and move on to the default.
                if (!String.IsNullOrEmpty(SettingValue) && int.TryParse(SettingValue, out temp))
                {
                    result = temp;
                }
                else if (!String.IsNullOrEmpty(DefaultValue) && int.TryParse(DefaultValue, out temp))
                {
                    result = temp;
                }
            }
            return result;
        }

        /// <summary>
        /// Returns the <b>SettingValue</b> as a <see cref="T:System.String"/>
        /// </summary>
        /// <returns></returns>
        /// <remarks>If the setting is not a string, null is returned.</remarks>
        public string AsString()
        {
            string result = null;
            // Unknown type names map to string, so those settings are readable only through
            // AsString.
            if (GetSettingType() == typeof(string))
            {
                // Only null falls back to the default here; an empty SettingValue is returned as
                // it is, unlike the typed As methods.
                if (this.SettingValue != null)
                {
                    result = this.SettingValue;
                }
                else if (this.DefaultValue != null)
                {
                    result = this.DefaultValue;
                }
            }
            return result;
        }
        #endregion

        /// <summary>
        /// Converts the <see cref="P:SettingDataType"/> to a known \ supported type.
        /// </summary>
        /// <returns>If known, the Type the Setting should use for values; otherwise a <see cref="T:System.String"/></returns>
        public System.Type GetSettingType()
        {
            Type result;
            // Throws NullReferenceException when SettingDataType is null. Matching ignores case,
            // so "Int32" and "INT" both map to int.
            switch (SettingDataType.ToLower())
            {
                case "int":
                case "integer":
                case "int32":
                    result = typeof(int);
                    break;
                // Short and long are recognised, but no As method converts them, so such settings
                // return null from every As method.
                case "short":
                case "int16":
                    result = typeof(short);
                    break;
                case "int64":
                case "long":
                    result = typeof(long);
                    break;
                case "boolean":
                case "bool":
                    result = typeof(bool);
                    break;
                case "date":
                case "datetime":
                    result = typeof(DateTime);
                    break;
                default:
                    result = typeof(string);
                    break;
            }
            return result;
        }
        #endregion
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(Setting))]
    public class Settings : BaseItemCollection<Setting>
    {
        public Settings() : base() { }
    }
}
