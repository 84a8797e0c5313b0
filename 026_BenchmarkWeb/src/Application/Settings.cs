/*
 * Exposes configuration values from the settings service, each read once and then served from the
 * cache in WebSessionState for up to 60 minutes. Static Setting caches any key and category pair.
 * Most named properties cache one fixed setting under a Current.* key through
 * WebSessionState.GetSetting, and GetSetting forwards to Setting.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Benchmark.Business;
using Benchmark.Core;

using BenchmarkWeb.Application;

namespace BenchmarkWeb.Application
{
    /// <summary>
    /// Cached storage for Settings
    /// </summary>
    public class Settings : ISetting
    {
        /// <summary>
        /// Get a Setting from the Application Level. Inteneded special values not available
        /// on County Settings
        /// </summary>
        /// <param name="settingKey"></param>
        /// <param name="category"></param>
        /// <returns></returns>
        public static Setting Setting(string settingKey, string category = null)
        {
            // The cache key joins the prefix, the key and the category, so a null category leaves
            // a trailing dot: key "Theme" gives "Application.Settings.Theme.". The service is
            // called only when that key is missing, and null is the fallback.
            return WebSessionState.GetFromCache($"{WebSessionState.Settings}.{settingKey}.{category}", 
                ()=> DataAccess.GetSettingsService().GetSettingByKeyAndCategory(settingKey, category), null);
        }

        /// <summary>
        /// True only when host, port and domain are all non-blank; user, password and TLS are not
        /// checked.
        /// </summary>
        public static bool SMTP_IsConfigured => new List<string> { Current.SmtpHost, Current.SmtpPort, Current.SmtpDomain }.All(x=> !string.IsNullOrWhiteSpace(x));
        public Setting GetSetting(string settingKey, string category = null) => Setting(settingKey, category);

        public bool HideWebClosedCaseEvents => WebSessionState.GetSetting(WebSessionState.HideWebClosedCaseEvents, x => x.AsBoolean("WebHideClosedCaseEvents"));
        public static bool PromptForCommentOnDocumentSignature => WebSessionState.GetSetting(WebSessionState.PromptForCommentOnDocumentSignature, x => x.AsBoolean("WebPromptForCommentOnDocumentSignature"));
        public CourtPersonalEventPartyLinks CalendarLinks => WebUser.CalendarLinks;

        public bool StampProposedOrderDocket => WebSessionState.GetSetting(WebSessionState.StampProposedOrderDocket, x => x.AsBoolean("WebStampProposedOrderDocket"));
        public bool StoreDocumentsAsPdfA => WebSessionState.GetSetting(WebSessionState.StoreDocumentsAsPdfA, x => x.AsBoolean("StoreDocumentsAsPdfA"));

        public bool StripPDFAForDownloads => WebSessionState.GetSetting(WebSessionState.StripPDFAForDownloads, x => x.AsBoolean("WebStripPDFAForDownloads"));
        public string SignedLinkedDocumentsStorageLocation => WebSessionState.GetSetting(WebSessionState.SignedLinkedDocumentsStorageLocation, x => x.AsString("WebSignedLinkedDocumentsStorageLocation"));
        public string WLGISEndpoint => WebSessionState.GetSetting(WebSessionState.WLGISEndpoint, x=> x.AsString("WLGISEndpoint"));
        /// <summary>
        /// The raw text is split on commas and empty pieces are dropped, but nothing is trimmed. So
        /// "A,,B" gives [A, B], while "A, B" gives [A, " B"]. Blank or missing text yields an empty
        /// list rather than null.
        /// </summary>
        public List<string> WLCourtTypes => WebSessionState.GetSetting(WebSessionState.WLCourtTypes, x => {
            var courtTypes = x.AsString("WLCourtTypes");
            if (string.IsNullOrWhiteSpace(courtTypes))
                return new List<string>();
            return courtTypes.Split(new [] {','}, StringSplitOptions.RemoveEmptyEntries).ToList();
        });
        public bool FlattenRedactedImagesOnDownload => WebSessionState.GetSetting(WebSessionState.FlattenRedactedImagesOnDownload, x => x.AsBoolean("FlattenRedactedImagesOnDownload"));
    }
}
