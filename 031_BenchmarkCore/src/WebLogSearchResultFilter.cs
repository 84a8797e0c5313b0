/*
 * Bundles one web log search: the filter criteria, a page of result rows, paging counters, timing
 * and the search type. QueryString renders the filter's fields as URL query parameters, and
 * SearchTimeSec derives seconds from SearchTimeMs. Filter is not a data member, so only the
 * results, counters and timing take part in data contract serialization.
 */
using System;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;

namespace Benchmark.Core
{
    /// <summary>
    /// Description for WebLogSearchResultFilter.
    /// </summary>
    [DataContract]
    [Serializable]
    [KnownType(typeof(WebLogSearchResults))]
    [KnownType(typeof(WebLogSearchFilter))]
    public class WebLogSearchResultFilter
    {
        /// <summary>
        /// Both start as empty instances, so Filter and LogEntries are non-null after construction.
        /// </summary>
        private WebLogSearchFilter _filter = new WebLogSearchFilter();
        private WebLogSearchResults _logEntries = new WebLogSearchResults();

        #region Filter
        /// <summary>
        /// Has no setter, so callers fill in criteria by setting properties on the returned
        /// instance.
        /// </summary>
        public WebLogSearchFilter Filter
        {
            get
            {
                return _filter;
            }
        }
        #endregion

        #region LogEntries
        [DataMember]
        public WebLogSearchResults LogEntries
        {
            get
            {
                return _logEntries;
            }
            set
            {
                _logEntries = value;
            }
        }
        #endregion

        #region Page
        [DataMember]
        public int Page { get; set; }
        #endregion

        #region Pages
        [DataMember]
        public int Pages { get; set; }
        #endregion

        #region PageSize
        [DataMember]
        public int PageSize { get; set; }
        #endregion

        #region QueryString
        public string QueryString
        {
            get
            {
                string template = "{0}={1}&";
                System.Text.StringBuilder buffer = new System.Text.StringBuilder();
                buffer.Append("?");
                // Dates are written with ToShortDateString even when unset, so DateTime.MinValue
                // appears as its short-date text rather than as empty, unlike in CreatedRange. The
                // modified dates are not included.
                buffer.AppendFormat(template, "createdFromDate", Filter.CreatedFromDate.ToShortDateString());
                buffer.AppendFormat(template, "createdToDate", Filter.CreatedToDate.ToShortDateString());
                // Null strings format as empty, which gives pairs such as actionName= with no
                // value.
                buffer.AppendFormat(template, "actionName", Filter.ActionName);
                buffer.AppendFormat(template, "actionResult", Filter.ActionResult);
                buffer.AppendFormat(template, "actionParameters", Filter.ActionParameters);
                buffer.AppendFormat(template, "results", Filter.Results);
                buffer.AppendFormat(template, "errorInfo", Filter.ErrorInfo);
                buffer.AppendFormat(template, "partyId", Filter.PartyId);
                buffer.AppendFormat(template, "displayName", Filter.DisplayName);
                buffer.AppendFormat(template, "sessionId", Filter.SessionId);
                buffer.AppendFormat(template, "userAgent", Filter.UserAgent);
                buffer.AppendFormat(template, "userHostAddress", Filter.UserHostAddress);
                buffer.AppendFormat(template, "userHostName", Filter.UserHostName);
                buffer.AppendFormat(template, "rawUrl", Filter.RawURL);
                buffer.AppendFormat(template, "url", Filter.Url);
                buffer.AppendFormat(template, "urlReferrer", Filter.UrlReferrer);
                buffer.AppendFormat(template, "applicationPath", Filter.ApplicationPath);
                buffer.AppendFormat(template, "webLogId", Filter.WebLogId);
                buffer.AppendFormat(template, "userLogin", Filter.UserLogin);

                // Each pair ends with '&', and TrimEnd strips the trailing ones, giving
                // ?createdFromDate=...&...&userLogin=value.
                return buffer.ToString().TrimEnd("&".ToCharArray());
            }
        }
        #endregion

        #region SearchTimeMs
        [DataMember]
        public long SearchTimeMs { get; set; }
        #endregion

        #region SearchTimeSec
        [DataMember]
        public Decimal SearchTimeSec 
        {
            get
            {
                   // SearchTimeMs of 1234 gives 1.234 and 1500 gives 1.500. Dividing a whole
                   // number of milliseconds by 1000 leaves at most three decimals, so the rounding
                   // never changes the value.
                   return Decimal.Round(Convert.ToDecimal(SearchTimeMs) / 1000, 3);
            }
            // The empty setter discards assigned values, so the seconds always follow
            // SearchTimeMs.
            set { }
        }
        #endregion

        #region SearchType
        [DataMember]
        public string SearchType { get; set; }
        #endregion

        #region SearchTypeDescription
        [DataMember]
        public string SearchTypeDescription { get; set; }
        #endregion

        #region TotalRows
        [DataMember]
        public int TotalRows { get; set; }
        #endregion
    }
}
