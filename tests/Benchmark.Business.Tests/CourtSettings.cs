/*
 * Holds the court's web settings as key/value pairs for tests; every flag and list beyond
 * GetSetting has a fixed empty or false value.
 */
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Interfaces;

namespace BusinessTestDoubles
{
    /// <summary>The court's web settings for the tests: the values given by key, no others.</summary>
    public class CourtSettings : ISetting
    {
        /// <summary>
        /// Tests fill this dictionary with the settings they need.
        /// </summary>
        public Dictionary<string, string> Values { get; } = new Dictionary<string, string>();

        public Setting GetSetting(string settingKey, string category = null)
        {
            string value;
            // A key that is not in Values gives null rather than a Setting with an empty value;
            // the category argument is ignored.
            return Values.TryGetValue(settingKey, out value) ? new Setting { SettingKey = settingKey, SettingValue = value } : null;
        }

        /// <summary>
        /// Every remaining setting is fixed off, null or an empty list, so no test can turn these
        /// on.
        /// </summary>
        public bool HideWebClosedCaseEvents => false;
        public CourtPersonalEventPartyLinks CalendarLinks => null;
        public bool StampProposedOrderDocket => false;
        public bool StoreDocumentsAsPdfA => false;
        public bool StripPDFAForDownloads => false;
        public string SignedLinkedDocumentsStorageLocation => null;
        public string WLGISEndpoint => null;
        public List<string> WLCourtTypes => new List<string>();
        public bool FlattenRedactedImagesOnDownload => false;
    }
}
