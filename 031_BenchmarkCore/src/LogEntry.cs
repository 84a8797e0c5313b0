/*
 * Records one logged request or action as a data contract. Most members are plain auto-properties.
 * ActionResult normalizes to upper case, and CreateDate reports the current time on every read.
 * Parameters is computed: it returns Pars when that holds text, otherwise it joins the strings
 * that AddParam has collected. The setters of the computed members discard their input, so values
 * read back from serialized data do not survive.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;

using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class LogEntry : BaseItem<LogEntry>
    {
        [DataMember]
        public string Action { get; set; }

        [DataMember]
        public string ActionResult
        {
            get { return _actionResult; }
            // Upper-cases with the current culture; null stays null, so "ok" becomes "OK".
            set { _actionResult = value == null ? null : value.ToUpper(); }
        }
        string _actionResult = string.Empty;

        [DataMember]
        public string ApplicationPath { get; set; }

        [DataMember]
        public DateTime CreateDate
        {
            get { return DateTime.Now; }
            set { }
        }

        [DataMember]
        public string DisplayName { get; set; }

        [DataMember]
        public string ErrorInfo { get; set; }

        [DataMember]
        public string Pars { get; set; }

        [DataMember]
        public string Parameters
        {
            get
            {
                if (!string.IsNullOrWhiteSpace(Pars))
                {
                    return Pars;
                }

                StringBuilder sb = new StringBuilder();
                // DataContract deserialization skips field initializers, so _params can be null
                // here on a deserialized entry.
                if (_params == null)
                {
                    _params = new List<string>();
                }

                foreach (string p in _params)
                {
                    sb.Append(p);
                    sb.Append(",");
                }

                // Example: after AddParam("id", 5) and AddParam("name", "x") this yields "id:
                // 5,name: x"; TrimEnd drops the final comma, and an empty list gives an empty
                // string.
                return sb.ToString().TrimEnd(",".ToCharArray());
            }
            set { }
        }

        [DataMember] public int PartyId { get; set; }

        [DataMember] public string RawUrl { get; set; }

        [DataMember] public string Result { get; set; }

        [DataMember] public string SessionId { get; set; }

        [DataMember] public string Url { get; set; }

        [DataMember] public string UrlReferrer { get; set; }

        [DataMember] public string UserAgent { get; set; }

        [DataMember] public string UserHostAddress { get; set; }

        [DataMember] public string UserHostName { get; set; }

        [DataMember] public int WebLogEntryId { get; set; }

        public void AddParam(string key, object val)
        {
            if (_params == null)
            {
                _params = new List<string>();
            }

            // Convert.ToString turns a null value into an empty string, giving "key: ".
            string s = string.Format("{0}: {1}", key, Convert.ToString(val));
            _params.Add(s);
        }

        List<string> _params = new List<string>();
    }
}
