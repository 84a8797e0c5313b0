/*
 * Resolves the benchmark data service URL from the appSettings section of the web configuration
 * under "~/Config/" and caches it in a static field shared by all callers. It also decides whether
 * that service should be used for the current request. The getter loads the value lazily, the
 * setter overrides it, and ShouldUseBenchmarkDataService combines the URL check with a per-session
 * flag.
 */
using System;
using System.Configuration;
using System.Linq;
using System.Web;
using System.Web.Configuration;
using System.Web.Hosting;

namespace Benchmark.Data {
  public sealed class DataServiceSettings {
    private DataServiceSettings() { }

    private static string _benchmarkDataServiceURL = string.Empty;
    public static string BenchmarkDataServiceURL {
      get {
        // An empty string also means "not loaded", so if the key is absent the configuration is
        // reopened on every read.
        if (_benchmarkDataServiceURL == string.Empty) {
          var appSettings = WebConfigurationManager.OpenWebConfiguration("~/Config/").GetSection(@"appSettings") as AppSettingsSection;
          if (appSettings != null && appSettings.Settings.AllKeys.Contains("BenchmarkDataServiceURL")) {
            _benchmarkDataServiceURL = appSettings.Settings["BenchmarkDataServiceURL"].Value;
          }
          else {
            _benchmarkDataServiceURL = string.Empty;
          }
        }
        return _benchmarkDataServiceURL;
      }
      set {
        _benchmarkDataServiceURL = value;
      }
    }

    public static bool IsValid_BenchmarkDataServiceURL() {
      // Whitespace-only values, and "none" in any letter case, count as having no service.
      return BenchmarkDataServiceURL.Trim().Length > 0 && BenchmarkDataServiceURL.ToLower().Trim() != @"none";
    }

    public static bool ShouldUseBenchmarkDataService() {

      var useJudicialDB = false;
      // Make sure HttpContext is non-null (e.g. for Web Service methods)
      if (HttpContext.Current != null)
        if (HttpContext.Current.Session != null) 
          useJudicialDB = (HttpContext.Current.Session[@"Current.CurrentUser.UseJudicialDB"] != null) && (bool)(HttpContext.Current.Session[@"Current.CurrentUser.UseJudicialDB"]);

      // The service is used only when the URL is valid and the session has not asked for the
      // judicial database.
      return IsValid_BenchmarkDataServiceURL() && !useJudicialDB;
    }
  }
}
