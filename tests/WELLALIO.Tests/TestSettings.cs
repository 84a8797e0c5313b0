using System.Collections.Generic;
using CitationDataReader;

namespace WELLALIO.Tests
{
    /// <summary>tblServiceSetting rows of one service, held in memory (a missing key reads as "", as from the table).</summary>
    public class TestSettings : ISettingRepository
    {
        public readonly Dictionary<string, string> Values = new Dictionary<string, string>();
        public string GetConnectionStringFromRegistry() { return ""; }
        public string GetConnectionStringFromRegistry(string subKey) { return ""; }
        public string GetServiceSetting(string key) { string v; return Values.TryGetValue(key, out v) ? v : ""; }
        public void SetServiceSetting(string key, string value) { Values[key] = value; }
    }
}
