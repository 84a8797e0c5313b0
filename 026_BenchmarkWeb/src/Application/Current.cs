/*
 * Exposes application-wide and per-user values for the web tier as static properties of one sealed
 * class, and almost every getter hands a storage key and a loader to WebSessionState. Four read
 * paths recur. GetSetting lambdas receive a settings reader with AsString, AsInt32, AsBoolean and
 * similar methods. GetFromCache and GetFromSession run a factory that calls a DataAccess service.
 * GetAppSetting reads application configuration. Several setters skip WebSessionState and write
 * HttpContext.Current.Session directly, so a getter's key string and its setter's must stay
 * identical. ConnectionInfo picks a connection string from the session, the current User and
 * configuration, and the Settings, Cache and Session objects at the end are created by DataAccess
 * on first use.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using AutoMapper;
using AutoMapper.Configuration;
using BenchmarkWeb.Helpers;
using Benchmark.Business;
using Benchmark.Core;
using Benchmark.Core.Entities;
using Benchmark.Core.Interfaces;
using BenchmarkWeb.Models;
using static FENRIZA.Court.Business.CourtDataLayer;
using Newtonsoft.Json;
using cEmailType = FENRIZA.Court.Business.cEmailType;
using WebRights = Benchmark.Core.WebRights;
using ConnectionInfo = Benchmark.Core.ConnectionInfo;

namespace BenchmarkWeb.Application
{
    /// <summary>
    /// The only instance member is IsValid_BenchmarkDataServiceURL; everything else is static.
    /// State is therefore shared through WebSessionState, HttpContext, the static URL property and
    /// the lazy fields at the bottom, never through objects of this class.
    /// </summary>
    public sealed class Current
    {
        #region App Launch Settings
        /// <summary>
        /// A plain static auto-property with no session or cache behind it, so one value is shared
        /// by every request in the process. It is null until something assigns it.
        /// </summary>
        public static string BenchmarkDataServiceURL { get; set; }

        /// <summary>
        /// Reads the static URL, so the URL must be assigned before this is called, because Trim is
        /// applied to it with no null check. A value that is empty after trimming, or equal to
        /// "none" in any letter case, means no service. For example, "  NONE " trims and lowers to
        /// "none" and returns false; any other non-blank text returns true.
        /// </summary>
        public bool IsValid_BenchmarkDataServiceURL()
        {
            return (BenchmarkDataServiceURL.Trim().Length > 0 && BenchmarkDataServiceURL.ToLower().Trim() != "none");
        }
        #endregion
        public static bool IsRecentActivityHidden
        {
            get
            {
                // The getter and setter share the key "User.IsRecentActivityHidden". The getter
                // falls back to false through both the factory and the default argument, while the
                // setter writes HttpContext session directly, so renaming the key in only one
                // place would split the pair.
                return WebSessionState.GetFromSession<bool>("User.IsRecentActivityHidden",
                    () =>
                    {
                        return false;
                    }, false);
            }
            set
            {
                HttpContext.Current.Session["User.IsRecentActivityHidden"] = value;
            }
        }
        public static string ReCaptchaSiteKey
        {
            get
            {
                // The WebSessionState key (Current.ReCaptchaSiteKey) differs from the setting name
                // read inside the lambda (WebReCaptchaSiteKey). Most GetSetting properties below
                // follow this pattern, so renaming a setting means changing the lambda's string,
                // not the key.
                return WebSessionState.GetSetting<string>("Current.ReCaptchaSiteKey", (x) =>
                {
                    return x.AsString( "WebReCaptchaSiteKey");
                });
            }
        }
        public static string ReCaptchaSecretKey
        {
            get
            {
                // Same pattern as the site key. The secret and site key come from two separate
                // settings, so each must be configured on its own.
                return WebSessionState.GetSetting<string>("Current.ReCaptchaSecretKey", (x) =>
                {
                    return x.AsString("WebReCaptchaSecretKey");
                });
            }
        }
        public static string HCaptchaSiteKey
        {
            get
            {
                // The hCaptcha pair mirrors the reCaptcha pair, with its own keys and setting
                // names. CaptchaType below reads a separate setting and does not look at whether
                // either pair is filled in.
                return WebSessionState.GetSetting<string>("Current.HCaptchaSiteKey", (x) =>
                {
                    return x.AsString("WebHCaptchaSiteKey");
                });
            }
        }
        public static string HCaptchaSecretKey
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.HCaptchaSecretKey", (x) =>
                {
                    return x.AsString( "WebHCaptchaSecretKey");
                });
            }
        }
        /// <summary>
        /// Gets the web purchase fee identifier.
        /// </summary>
        /// <value>
        /// The web purchase fee identifier.
        /// </value>
        public static int WebPurchaseFeeId
        {
            get
            {
                // The value is read with AsInt32, so the setting is expected to hold a whole
                // number.
                return WebSessionState.GetSetting<int>("Current.WebPurchaseFeeId", (x) =>
                {
                    return x.AsInt32("WebPurchaseFeeId");
                });
            }
        }
        /// <summary>
        /// Gets the web purchase cashier identifier.
        /// </summary>
        /// <value>
        /// The web purchase cashier identifier.
        /// </value>
        public static int WebPurchaseCashierId
        {
            get
            {
                return WebSessionState.GetSetting<int>("Current.WebPurchaseCashierId", (x) =>
                {
                    return x.AsInt32("WebPurchaseCashierId");
                });
            }
        }

        public static int WebEFileProposedOrderDocumentTemplateId
        {
            get
            {
                // The key Current.EFileProposedOrderDocumentTemplateId drops the Web prefix that
                // the setting name WebEFileProposedOrderDocumentTemplateId carries. Search for
                // both spellings when renaming.
                return WebSessionState.GetSetting<int>("Current.EFileProposedOrderDocumentTemplateId", (x) =>
                {
                    return x.AsInt32("WebEFileProposedOrderDocumentTemplateId");
                });
            }
        }
        public static int NumberSearchers
        {
            get
            {
                // Uses the lazily created Session object at the end of this class, not HttpContext
                // session, under the key numberSearches, which does not match the property name.
                // An unset count reads as 1. A stored value goes through Convert.ToInt32, so a
                // stored 3 or "3" both read back as 3.
                if (Session["numberSearches"] == null)
                {
                    return 1;
                }
                return Convert.ToInt32(Session["numberSearches"]);
            }
            set
            {
                Session["numberSearches"] = value;
            }
        }
        public static CaptchaType CaptchaType
        {
            get
            {
                return WebSessionState.GetSetting<CaptchaType>("Current.CaptchaType", (x) =>
                {
                    string captchaType = x.AsString("WebCaptchaType");
                    // The setting is trimmed before matching and null passes through the
                    // null-conditional as null. For example, " HCaptcha " becomes "HCaptcha" and
                    // selects HCaptcha, while "captcha" or an empty value selects Default.
                    switch (captchaType?.Trim())
                    {
                        // A type pattern with a when guard does not match null, so a missing
                        // setting falls to the default branch. string.Compare with true ignores
                        // case, so "RECAPTCHA" also selects ReCaptcha.
                        case string s when (string.Compare("recaptcha", s, true) == 0):
                            return Application.CaptchaType.ReCaptcha;

                        case string s when (string.Compare("hcaptcha", s, true) == 0):
                            return Application.CaptchaType.HCaptcha;

                        default:
                            return Application.CaptchaType.Default;
                    }
                });
            }
        }

        public static FieldDefaults EFilePartyFieldDefaults
        {
            get
            {
                return WebSessionState.GetSetting<FieldDefaults>("Current.EFilePartyFieldDefaults", (x) =>
                {
                    // Party field defaults go through the settings reader of GetSetting.
                    // EFileParcelDefaults further down loads field defaults through the settings
                    // service and GetFromCache, so the two similar-looking values use different
                    // storage paths.
                    return x.GetFieldDefaults("tblEFileParty");
                });
            }
        }

        public static string CountyKey
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.CountyKey", (x) =>
                {
                    return x.AsString("WebCountyKey");
                });
            }
        }
        public static List<string> CaseFileRequestLocation
        {
            get
            {
                return WebSessionState.GetFromCache<List<string>>("Current.CaseFileRequestLocation", () =>
                {
                    // Only the values of the location map returned by the service are kept, in the
                    // order its Values collection enumerates them; the keys are dropped.
                    return DataAccess.GetCaseFileRequestsService().GetLocations().Values.ToList();
                });
            }
        }
        public static DetailsSummaryTextReplacement DeatilsSummaryTextReplacements
        {
            get
            {
                // Both the property name and the key keep the "Deatils" spelling, so any other
                // code reading this key has to use the same spelling.
                return WebSessionState.GetFromCache<DetailsSummaryTextReplacement>("Current.DeatilsSummaryTextReplacements", () =>
                {
                    return DataAccess.GetCourtCaseService().GetCasePartyDispositionHeaderNames();
                });
            }
        }
        public static string DisclaimerText
        {
            get
            {
                // The key is Current.DisclaimerText but the setting read is
                // WebSearchDisclaimerText, so the text is the search disclaimer despite the
                // shorter name.
                return WebSessionState.GetSetting<string>("Current.DisclaimerText", (x) =>
                {
                    return x.AsString("WebSearchDisclaimerText");
                });
            }
        }
        public static PersistTexts PersistTexts
        {
            get
            {
                return WebSessionState.GetFromCache<PersistTexts>("Current.PersistTexts", () =>
                {
                    return DataAccess.GetSettingsService().GetPersistTexts();
                });
            }
        }
        public static CourtTypeApplicationGroups CourtTypeApplications
        {
            get
            {
                // Although the key starts with "User.", this goes through GetFromCache like the
                // "Current." lists. The loader asks the current-user service for the groups.
                return WebSessionState.GetFromCache<CourtTypeApplicationGroups>("User.CourtTypeApplications", () =>
                {
                    return DataAccess.GetCurrentUserService().CourtTypeApplications();
                });
            }
        }
        public static List<Benchmark.Core.Entities.CourtTypeApplicationTemplate> CourtTypeApplicationsTemplates
        {
            get
            {
                // The factory only yields an empty list, so nothing is loaded from data access
                // here. The list has content only after the setter below has stored one under the
                // same key.
                return WebSessionState.GetFromCache<List<Benchmark.Core.Entities.CourtTypeApplicationTemplate>>("User.CourtTypeApplicationTemplates", () =>
                {
                    return new List<Benchmark.Core.Entities.CourtTypeApplicationTemplate>();
                });
            }
            set
            {
                // Writes through UpdateCache with the same key the getter reads. Any key change
                // has to be made in both places.
                WebSessionState.UpdateCache<List<Benchmark.Core.Entities.CourtTypeApplicationTemplate>>("User.CourtTypeApplicationTemplates", value);
            }
        }
		public static ConnectionInfo ConnectionInfo
        {
            get
            {
                // Reads the shared instance from application state, or null outside a request. The
                // cast throws InvalidCastException if anything of another type was stored under
                // "ConnectionInfo".
                var info = System.Web.HttpContext.Current != null ? (ConnectionInfo)System.Web.HttpContext.Current.Application["ConnectionInfo"] : null;
                // A null context, a null session or a missing entry all yield an empty string, so
                // the length checks below treat each of these as "no session connection string".
                var connStr = System.Web.HttpContext.Current == null || System.Web.HttpContext.Current.Session == null || System.Web.HttpContext.Current.Session["UserConnectionString"] == null ? "" : System.Web.HttpContext.Current.Session["UserConnectionString"].ToString().Trim();
                // A connection string stored in the session takes precedence over the
                // application-wide one, so a session with its own connection string, or a judicial
                // user, never uses the shared ConnectionInfo and builds its own. The session value
                // is trimmed before use.
                var ownConnection = connStr.Length > 0 || (User.PartyId > 0 && FENRIZA.AppServices.AppSetting.UseJudicialDB);
                // Ignoring the shared instance forces the build below without removing it from
                // application state, so requests that do not need their own connection keep
                // reusing it.
                if (info != null && ownConnection) { info = null; }
                if (info == null)
                {
                    info = new ConnectionInfo
                    {
                        ConnectionType = (Benchmark.Core.Enums.ConnectionType)Enum.Parse(typeof(Benchmark.Core.Enums.ConnectionType), FENRIZA.AppServices.AppSetting.AsString("ConnectionType"), true),
                        ServiceURL = ConfigurationManager.AppSettings["ExternalServiceURL"],
                        DatabaseType = (Benchmark.Core.Enums.DatabaseType)Enum.Parse(typeof(Benchmark.Core.Enums.DatabaseType), FENRIZA.AppServices.AppSetting.AsString("DatabaseType"), true)
                    };
                    // Precedence is session string, then judicial string, then default. For
                    // example, with no session string, PartyId 42 and UseJudicialDB true,
                    // JudicialConnectionString is used. With a session value of "  abc  ", the
                    // trimmed "abc" wins regardless of the user.
                    if (connStr.Length > 0)
                    {
                        info.ConnectionString = connStr;
                    }
                    else if (User.PartyId > 0 && FENRIZA.AppServices.AppSetting.UseJudicialDB)
                    {
                        info.ConnectionString = FENRIZA.AppServices.AppSetting.AsString("JudicialConnectionString");
                    }
                    else
                    {
                        info.ConnectionString = FENRIZA.AppServices.AppSetting.AsString("ConnectionString");
                    }
                    // SettingsGroup is taken from configuration in every branch, so shared and
                    // per-user instances always carry the same group.
                    info.SettingsGroup = FENRIZA.AppServices.AppSetting.AsString("SettingsGroup");

                    // Outside a request there is no application state to store the instance in, so
                    // a fresh ConnectionInfo is built on every read. Only an instance built from the
                    // default connection string is shared.
                    if (System.Web.HttpContext.Current != null && !ownConnection)
                    {
                        System.Web.HttpContext.Current.Application.Add("ConnectionInfo", info);
                        System.Web.HttpContext.Current.Application["ConnectionInfo"] = info;
                    }
                }

                // For session-string and judicial users this is a new object built on this read,
                // so changes made to it by a caller stay with that object and do not reach other
                // requests.
                return info;
            }
        }

        public static string CountyAbout
        {
            get
            {
                return WebSessionState.GetFromCache<string>("Current.CountyAbout", () =>
                {
                    return string.Format("{0}/Content/Counties/Pioneer/about.htm", HttpContext.Current.Request.ApplicationPath, Theme).Replace("//", "/");
                });
            }
        }
        public static string CountyLogo
        {
            get
            {
                return WebSessionState.GetFromCache<string>("Current.CountyLogo", () =>
                {
                    // The Replace collapses the double slash that appears when the application
                    // sits at the site root. For example, ApplicationPath "/" and Theme "Pioneer"
                    // give "//Content/Counties/Pioneer/countyLogo.png", which becomes
                    // "/Content/Counties/Pioneer/countyLogo.png". Under "/app" the result starts
                    // with "/app/Content". The factory needs HttpContext.Current.Request, so it
                    // must first run during a request.
                    return string.Format("{0}/Content/Counties/{1}/countyLogo.png", HttpContext.Current.Request.ApplicationPath, Theme).Replace("//", "/");
                });
            }
        }
        public static bool WebEfileHideFeesAndPayment
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.WebEfileHideFeesAndPayment", (x) =>
                {
                    // Read with AsBoolean; the key and the setting name match here apart from the
                    // "Current." prefix.
                    return x.AsBoolean("WebEfileHideFeesAndPayment");
                });
            }
        }
        public static bool WebNewEfileSkipParties
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.WebNewEfileSkipParties", (x) =>
                {
                    return x.AsBoolean("WebNewEfileSkipParties");
                });
            }
        }
        public static bool eFileServiceRequested
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.eFileServiceRequested", (x) =>
                {
                    // The key uses eFileServiceRequested while the setting is
                    // WebeFileServiceRequested, with a lower-case e after the Web prefix.
                    return x.AsBoolean("WebeFileServiceRequested");
                });
            }
        }

        public static bool WebAllowDirectCaseListAccess
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.WebAllowDirectCaseListAccess", (x) =>
                {
                    return x.AsBoolean("WebAllowDirectCaseListAccess");
                });
            }
        }

        public static bool WebShowDocumentTemplateWordEditOnView
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.WebShowDocumentTemplateWordEditOnView", (x) =>
                {
                    return x.AsBoolean("WebShowDocumentTemplateWordEditOnView");
                });
            }
        }

        public static bool WebDocumentTemplateShowThumbnail
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.WebDocumentTemplateShowThumbnail", (x) =>
                {
                    return x.AsBoolean("WebDocumentTemplateShowThumbnail");
                });
            }
        }

        public static bool RegistrationShowLawFirm
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.RegistrationShowLawFirm", (x) =>
                {
                    // The setting is WebRegistrationShowLawFirm, not the WebShowRegisterLawFirm
                    // read by RegisterLawFirm near the end of this class. These are two separate
                    // switches.
                    return x.AsBoolean("WebRegistrationShowLawFirm");
                });
            }
        }
        public static PersonnelNames PartyQueueList
        {
            get
            {
                return WebSessionState.GetFromSession<PersonnelNames>("User.PartyQueueList", () =>
                {
                    // Loaded for the PartyId of the User held in this session, so the list
                    // reflects whichever user is stored there when the factory runs.
                    var list = DataAccess.GetPartyService().GetPartyQueueListByPartyId(Current.User.PartyId);
                    list.ForEach(x =>
                    {
                        // ForEach sets a digest on each entry in place, computed from the PartyID
                        // text with a null first argument, before the list is returned to
                        // WebSessionState.
                        x.digest = Helpers.Helpers.GetDigest(null, x.PartyID.ToString());
                    });
                    return list;
                }, new PersonnelNames());
            }
        }
        public static PersonnelNames ForwardingList
        {
            get
            {
                return WebSessionState.GetFromSession<PersonnelNames>("User.ForwardingList", () =>
                {
                    // Same shape as PartyQueueList, but loaded from the party's forwarding list;
                    // keep the digest step in both loaders in step if either changes.
                    var list = DataAccess.GetPartyService().GetForwardingListByPartyId(Current.User.PartyId);
                    list.ForEach(x =>
                    {
                        x.digest = Helpers.Helpers.GetDigest(null, x.PartyID.ToString());
                    });
                    return list;
                }, new PersonnelNames());
            }
        }
        public static WebRights WebRights
        {
            get
            {
                // Passes a new WebRights as the default plus the trailing 60, as most lookup lists
                // below do. Properties such as Presentations or Actions call the shorter
                // GetFromCache overload without these arguments.
                return WebSessionState.GetFromCache<WebRights>("Current.WebRights", () =>
                {
                    return DataAccess.GetWebRoleService().GetWebRights();
                }, new WebRights(), 60);
            }
        }
        public static bool WebShowCourtEventsWithNoCases
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.WebShowCourtEventsWithNoCases", (x) =>
                {
                    return x.AsBoolean("WebShowCourtEventsWithNoCases");
                });
            }
        }
        public static bool AddSignatureWaterMark
        {
            get
            {
                // The key Current.WebAddSignatureWatermark follows the setting name, not the
                // property name AddSignatureWaterMark, which differs in case as well.
                return WebSessionState.GetSetting<bool>("Current.WebAddSignatureWatermark", (x) =>
                {
                    return x.AsBoolean("WebAddSignatureWatermark");
                });
            }
        }
        public static bool eFilePartySearch
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.eFilePartySearch", (x) =>
                {
                    // The setting name keeps the lower-case e in WebeFilePartySearch, matching the
                    // property's spelling.
                    return x.AsBoolean("WebeFilePartySearch");
                });
            }
        }
        public static string ViewOnRequestNoEmailMessage
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.ViewOnRequestNoEmailMessage", (x) =>
                {
                    return x.AsString("ViewOnRequestNoEmailMessage");
                });
            }
        }

        public static bool WebSearchGrouping
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.WebSearchGrouping", (x) =>
                {
                    // A plain boolean setting read through the settings reader, with the key
                    // mirroring the setting name under the "Current." prefix.
                    return x.AsBoolean("WebSearchGrouping");
                });
            }
        }
        public static string WebPioneerPaymentsDisclaimer
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.WebPioneerPaymentsDisclaimer", (x) =>
                {
                    return x.AsString("WebPioneerPaymentsDisclaimer");
                });
            }
        }

        public static bool DisplayFCTCNumberInFirstColumn
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.DisplayFCTCNumberInFirstColumn", (x) =>
                {
                    // This setting and DisplayFCTCNumber below are read independently, so either
                    // can be on without the other.
                    return x.AsBoolean("DisplayFCTCNumberInFirstColumn");
                });
            }
        }


        public static bool DisplayFCTCNumber
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.DisplayFCTCNumber", (x) =>
                {
                    return x.AsBoolean("DisplayFCTCNumber");
                });
            }
        }
        public static Lookups States
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.States", () =>
                {
                    // The states list is loaded from the current-user service with an empty
                    // Lookups as the default, like the other lookup lists in this block.
                    return DataAccess.GetCurrentUserService().GetStates();
                }, new Lookups(), 60);
            }
        }
        public static Lookups BreachStatements
        {
            get
            {
                // Unlike the neighbouring lookups, this calls the current-user service on every
                // read, with no session or cache step. Repeated reads in one request each make
                // their own call.
                return DataAccess.GetCurrentUserService().GetBreachStatements();
            }
        }

        public static string SearchDefaultCaseStatus
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.SearchDefaultCaseStatus", (x) =>
                {
                    // Returned as the raw string of WebSearchDefaultCaseStatus; no matching
                    // against CaseStatus below is done here.
                    return x.AsString("WebSearchDefaultCaseStatus");
                });
            }
        }
        public static Lookups Subdivisions
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.Subdivisions", () =>
                {
                    return DataAccess.GetCurrentUserService().GetSubdivisions();
                }, new Lookups(), 60);
            }
        }
        public static Lookups CaseStatus
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.CaseStatus", () =>
                {
                    return DataAccess.GetCurrentUserService().GetCaseStatus();
                }, new Lookups(), 60);
            }
        }
        public static Lookups AnnotationPresets
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.AnnotationPresets", () =>
                {
                    // Annotation presets are loaded through the same current-user service as the
                    // address and case lookups.
                    return DataAccess.GetCurrentUserService().GetAnnotationPresets();
                }, new Lookups(), 60);
            }
        }

        public static Lookups PropertyTypes
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.PropertyTypes", () =>
                {
                    return DataAccess.GetCurrentUserService().GetPropertyTypes();
                }, new Lookups(), 60);
            }
        }
        public static CourtStaffs LawFirms
        {
            get
            {
                return WebSessionState.GetFromCache<CourtStaffs>("Current.LawFirms", () =>
                {
                    // Law firms use the CourtStaffs type with an empty CourtStaffs default, as the
                    // judge and clerk lists do.
                    return DataAccess.GetCurrentUserService().GetLawFirms();
                }, new CourtStaffs(), 60);
            }
        }
        public static Lookups Counties
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.Counties", () =>
                {
                    return DataAccess.GetCurrentUserService().GetCounties();
                }, new Lookups(), 60);
            }
        }
        public static Lookups Countries
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.Countries", () =>
                {
                    return DataAccess.GetCurrentUserService().GetCountries();
                }, new Lookups(), 60);
            }
        }
        public static CourtStaffs Attorneys
        {
            get
            {
                // Goes through GetFromSession rather than GetFromCache, unlike the judge and clerk
                // lists. It also has no trailing argument, and its key still uses the "Current."
                // prefix.
                return WebSessionState.GetFromSession<CourtStaffs>("Current.Attorneys", () =>
                {
                    return DataAccess.GetCurrentUserService().GetAttorneys();
                }, new CourtStaffs());
            }
        }
        public static Lookups AddressTypes
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.AddressTypes", () =>
                {
                    return DataAccess.GetCurrentUserService().GetAddressTypes();
                }, new Lookups(), 60);
            }
        }
        public static Lookups LoanTypes
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.LoanTypes", () =>
                {
                    return DataAccess.GetCurrentUserService().GetLoanTypes();
                }, new Lookups(), 60);
            }
        }
        public static Parties CaseFileRequestors
        {
            get
            {
                return WebSessionState.GetFromCache<Parties>("Current.CaseFileRequestors", () =>
                {
                    // The loader passes fixed arguments, so every caller shares one requestor list
                    // under this key.
                    return DataAccess.GetCaseFileRequestsService().GetRequestors(null, 0);
                }, new Parties(), 60);
            }
        }
        public static CourtStaffs ActiveJudges
        {
            get
            {
                return WebSessionState.GetFromCache<CourtStaffs>("Current.ActiveJudges", () =>
                {
                    return DataAccess.GetCurrentUserService().GetActiveJudges();
                }, new CourtStaffs(), 60);
            }
        }
        public static CourtStaffs ActiveJudgesByPartyAccess
        {
            get
            {
                // Uses the session store like Attorneys, while ActiveJudges above uses the cache.
                // Keep the two judge lists on their own keys.
                return WebSessionState.GetFromSession<CourtStaffs>("Current.ActiveJudgesByPartyAccess", () =>
                {
                    return DataAccess.GetCurrentUserService().GetActiveJudgesByPartyAccess();
                }, new CourtStaffs());
            }
        }
        public static CourtStaffs ActiveJudicialUsers
        {
            get
            {
                return WebSessionState.GetFromCache<CourtStaffs>("Current.ActiveJudicialUsers", () =>
                {
                    return DataAccess.GetCurrentUserService().GetActiveJudicialUsers();
                }, new CourtStaffs(), 60);
            }
        }
        public static CourtStaffs ActiceUsersWithNoteAccess
        {
            get
            {
                // Both the property name and the key keep the "Actice" spelling. The loader uses
                // the notes service instead of the current-user service.
                return WebSessionState.GetFromCache<CourtStaffs>("Current.ActiceUsersWithNoteAccess", () =>
                {
                    return DataAccess.GetNotesService().GetUsersWithNoteAccess();
                }, new CourtStaffs(), 60);
            }
        }
        public static FieldDefaults EFileParcelDefaults
        {
            get
            {
                return WebSessionState.GetFromCache<FieldDefaults>("Current.EFileParcelDefaults", () =>
                {
                    // Loads field defaults for tblEFileParcel through the settings service with a
                    // cache key, while EFilePartyFieldDefaults reads tblEFileParty through
                    // GetSetting.
                    return DataAccess.GetSettingsService().GetFieldDefaults("tblEFileParcel");
                }, new FieldDefaults(), 60);
            }
        }

        public static string HistoryTabText
        {
            get
            {
                return WebSessionState.GetFromCache<string>("Current.HistoryTabText", () =>
                {
                    // A null, empty or whitespace setting falls back to "History", and "History"
                    // is also passed as the default. For example, "   " returns "History", while
                    // "Timeline" is returned as is.
                    var text = DataAccess.GetSettingsService().AsString("WebHistoryTabText");
                    if (!string.IsNullOrWhiteSpace(text))
                    {
                        return text;
                    }

                    return "History";
                }, "History", 60);
            }
        }

        public static CourtStaffs DocumentTemplateSignatureParties
        {
            get
            {
                return WebSessionState.GetFromCache<CourtStaffs>("Current.DocumentTemplateSignatureParties", () =>
                {
                    return DataAccess.GetCurrentUserService().GetDocumentTemplateSignatureParties();
                }, new CourtStaffs(), 60);
            }
        }

        public static CourtStaffs ActiveClerks
        {
            get
            {
                return WebSessionState.GetFromCache<CourtStaffs>("Current.ActiveClerks", () =>
                {
                    return DataAccess.GetCurrentUserService().GetActiveClerks();
                }, new CourtStaffs(), 60);
            }
        }
        public static EventTypes EventTypes
        {
            get
            {
                return WebSessionState.GetFromCache<EventTypes>("Current.EventTypes", () =>
                {
                    return DataAccess.GetCourtEventService().GetEventTypes();
                }, new EventTypes(), 60);
            }
        }
        public static Lookups CourtRooms
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.CourtRooms", () =>
                {
                    return DataAccess.GetCourtEventService().GetCourtRooms();
                }, new Lookups(), 60);
            }
        }
        public static CourtTypePresentations Presentations
        {
            get
            {
                return WebSessionState.GetFromCache<CourtTypePresentations>("Current.CourtTypePresentations", () =>
                {
                    return DataAccess.GetSettingsService().GetCourtTypePresentations();
                });
            }
        }

        public static Lookups AppearanceReasons
        {
            get
            {
                return WebSessionState.GetFromCache<Lookups>("Current.AppearanceReasons", () =>
                {
                    return DataAccess.GetSettingsService().GetAppearanceReasons();
                }, new Lookups(), 60);
            }
        }

        public static List<DocumentTemplateType> DocumentTemplateTypes
        {
            get
            {
                return WebSessionState.GetFromCache<List<DocumentTemplateType>>("Current.DocumentTemplateTypes", () =>
                {
                    // A fixed list of three template types, Notice, Order and Summons, built
                    // without any data access. Adding a type means editing this list.
                    return new List<DocumentTemplateType>()
                {
                    (DocumentTemplateType.Notice),
                    (DocumentTemplateType.Order),
                    (DocumentTemplateType.Summons)
                };
                }, new List<DocumentTemplateType>(), 60);
            }
        }
        public static Dictionary<string, EmailType> EmailTypes
        {
            get
            {
                return WebSessionState.GetFromCache<Dictionary<string, EmailType>>("Current.EmailTypes", () =>
                {
                    // Email types with a blank ProgramControl are dropped before the dictionary is
                    // built, so they cannot be looked up at all.
                    return DataAccess.GetCourtCaseService().GetEmailTypes()
                    .Where(x => !string.IsNullOrWhiteSpace(x.ProgramControl))
                    .ToDictionary(x => x.ProgramControl.ToUpper(), y => new EmailType
                    {
                        EmailTypeID = y.EmailTypeID,
                        ProgramControl = y.ProgramControl,
                        Body = y.Body,
                        Description = y.Description,
                        FromAddress = y.FromAddress,
                        Subject = y.Subject,
                        ToAddress = y.ToAddress
                    });
                }, new Dictionary<string, EmailType>(), 60);
            }
        }
        public static Actions Actions
        {
            get
            {
                return WebSessionState.GetFromCache<Actions>("Current.Actions", () =>
                {
                    return DataAccess.GetSettingsService().GetActions();
                });
            }
        }
        public static AssignParties SharedWithParties
        {
            get
            {
                // The key has the "User." prefix but goes through GetFromCache. The loader uses
                // the document template service.
                return WebSessionState.GetFromCache<AssignParties>("User.SharedWithParties", () =>
                {
                    return DataAccess.GetDocumentTemplateService().GetSharedWithParties();
                });
            }
        }
        public static AssignParties AssignParties
        {
            get
            {
                // Loaded from the judicial task service; the key differs from SharedWithParties,
                // so the two lists are stored apart even though they share a type.
                return WebSessionState.GetFromCache<AssignParties>("User.AssignParties", () =>
                {
                    return DataAccess.GetJudicialTaskService().GetAssignParties();
                });
            }
        }
        public static CourtTypeFees CourtTypeFees
        {
            get
            {
                return WebSessionState.GetFromCache<CourtTypeFees>("User.CourtTypeFees", () =>
                {
                    return DataAccess.GetCourtCaseService().GetCourtTypeFees();
                });
            }
        }
        public static CourtTypeCourtResults CourtResults
        {
            get
            {
                return WebSessionState.GetFromCache<CourtTypeCourtResults>("User.CourtResults", () =>
                {
                    return DataAccess.GetCourtCaseService().GetCourtResults();
                });
            }
        }

        public static DocketCodes DocketCodes
        {
            get
            {
                return WebSessionState.GetFromCache<DocketCodes>("Current.DocketCodes", () =>
                {
                    // The court case service is called without a default value or trailing
                    // argument, like Presentations and Actions.
                    return DataAccess.GetCourtCaseService().DocketCodes();
                });
            }
        }
        public static string Theme
        {
            get
            {
                return WebSessionState.GetAppSetting<string>("AppSetting.Theme", () =>
                {
                    // Reads through GetAppSetting, not the settings reader. "Pioneer" is passed to
                    // AsString as the fallback when the Theme setting is absent. CountyLogo uses
                    // this value in its path.
                    return FENRIZA.AppServices.AppSetting.AsString("Theme", "Pioneer");
                });
            }
        }
        public static string PublicMessage
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.PublicMessage", (x) =>
                {
                    // The key and the setting name differ by the Web prefix, like most GetSetting
                    // properties.
                    return x.AsString("WebPublicMessage");
                });
            }
        }
        public static string eFileDocumentMessage
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.eFileDocumentMessage", (x) =>
                {
                    return x.AsString("WebeFileDocumentMessage");
                });
            }
        }
        public static string SearchBanner
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.SearchBanner", (x) =>
                {
                    return x.AsString("WebSearchBanner");
                });
            }
        }
        public static bool UseCaptcha
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.UseCaptcha", (x) =>
                {
                    // The key is Current.UseCaptcha but the setting is WebUseSearchCaptcha.
                    return x.AsBoolean("WebUseSearchCaptcha");
                });
            }
        }
        public static bool ShowForgotUsernamePassword
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.ShowForgotUsernamePassword", (x) =>
                {
                    return x.AsBoolean("WebShowForgotUsernamePassword");
                });
            }
        }

        public static int WebTimePickerMinuteStep
        {
            get
            {
                return WebSessionState.GetSetting<int>("Current.WebTimePickerMinuteStep", (x) =>
                {
                    // Values below 1 are replaced by 15. For example, 0 or -5 give 15, while 5
                    // stays 5. A stored zero therefore can never reach the time picker as a step.
                    var i = x.AsInt32("WebTimePickerMinuteStep");
                    if (i < 1)
                    {
                        i = 15;
                    }
                    return i;
                });
            }
        }

        public static string WebCalendarSlotDuration
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.WebCalendarSlotDuration", (x) =>
                {
                    // Kept as the raw setting string with no parsing, like the min and max time
                    // settings below.
                    return x.AsString("WebCalendarSlotDuration");
                });
            }
        }

        public static string WebCalendarMinTime
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.WebCalendarMinTime", (x) =>
                {
                    return x.AsString("WebCalendarMinTime");
                });
            }
        }

        public static string WebCalendarMaxTime
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.WebCalendarMaxTime", (x) =>
                {
                    return x.AsString("WebCalendarMaxTime");
                });
            }
        }

        public static int NumberSearchesBeforeCaptcha
        {
            get
            {
                return WebSessionState.GetSetting<int>("Current.NumberSearchesBeforeCaptcha", (x) =>
                {
                    // Read with AsInt32 and no range check; compare with NumberSearchers, which
                    // reads 1 when its session entry is unset.
                    return x.AsInt32("NumberSearchesBeforeCaptcha");
                });
            }
        }
        public static decimal WebEFileEscrowMinimumThreshold
        {
            get
            {
                return WebSessionState.GetSetting<decimal>("Current.WebEFileEscrowMinimumThreshold", (x) =>
                {
                    // Read with AsDecimal, so the threshold keeps its fractional part.
                    return x.AsDecimal("WebEFileEscrowMinimumThreshold");
                });
            }
        }

        public static bool ShowImportNewEfileOption
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.ShowImportNewEfileOption", (x) =>
                {
                    // The key says ShowImportNewEfileOption while the setting is
                    // WebShowImportNewEfile.
                    return x.AsBoolean("WebShowImportNewEfile");
                });
            }
        }

        public static string WebEFileEscrowMinimumThresholdMessage
        {
            get
            {
                return WebSessionState.GetSetting<string>("Current.WebEFileEscrowMinimumThresholdMessage", (x) =>
                {
                    return x.AsString("WebEFileEscrowMinimumThresholdMessage");
                });
            }
        }
        public static CurrentUser User
        {
            get
            {
                // Both the factory and the default create a new CurrentUser. Other members such as
                // ConnectionInfo and PartyQueueList read User.PartyId without a null check.
                return WebSessionState.GetFromSession<CurrentUser>("Current.CurrentUser", () =>
                {
                    return new CurrentUser();
                }
                , new CurrentUser());
            }
            set
            {
                // Writes HttpContext session under the same "Current.CurrentUser" key the getter
                // reads, bypassing WebSessionState. Session-scoped lists loaded earlier in the
                // session are not touched by this assignment.
                HttpContext.Current.Session["Current.CurrentUser"] = value;
            }
        }
        public static Dictionary<int, int> ImageViewerIds
        {
            get
            {
                // The setter stores the dictionary as JSON text, not the object, which is why the
                // getter goes through the dictionary-specific session reader. Write changes back
                // through the setter so the stored JSON includes them.
                return WebSessionState.GetFromSessionDict<Dictionary<int, int>>("ImageViewer_DocumentList", () =>
                {
                    return new Dictionary<int, int>();
                }, new Dictionary<int, int>());
            }
            set
            {
                // value.ToNewJson() is called on the assigned value, so a dictionary must be
                // passed; the session then holds the serialized text under
                // ImageViewer_DocumentList.
                HttpContext.Current.Session["ImageViewer_DocumentList"] = value.ToNewJson();
            }
        }

        public static Dictionary<int, int> ImageViewerIdsSave
        {
            get
            {
                // Same JSON storage as ImageViewerIds but under its own key,
                // ImageViewer_DocumentListSave, so the two dictionaries are independent.
                return WebSessionState.GetFromSessionDict<Dictionary<int, int>>("ImageViewer_DocumentListSave" , () =>
                {
                    return new Dictionary<int, int>();
                }, new Dictionary<int, int>());
            }
            set
            {
                HttpContext.Current.Session["ImageViewer_DocumentListSave"] = value.ToNewJson();
            }
        }

        public static string EmailFrom
        {
            get
            {
                // The mail settings read through GetAppSetting with keys prefixed "AppSetting.",
                // not "Current.", so they follow the application configuration path used by Theme.
                return WebSessionState.GetAppSetting<string>("AppSetting.EmailFrom", () =>
                {
                    return FENRIZA.AppServices.AppSetting.AsString("EmailFrom");
                });
            }
        }

        public static bool SmtpTLS
        {
            get
            {
                return WebSessionState.GetAppSetting<bool>("AppSetting.SmtpTLS", () =>
                {
                    return FENRIZA.AppServices.AppSetting.AsBoolean("SmtpTLS");
                });
            }
        }

        public static string SmtpHost
        {
            get
            {
                return WebSessionState.GetAppSetting<string>("AppSetting.SmtpHost", () =>
                {
                    return FENRIZA.AppServices.AppSetting.AsString("SmtpHost");
                });
            }
        }

        public static string SmtpPort
        {
            get
            {
                // The port is returned as a string; callers that need a number must parse it
                // themselves.
                return WebSessionState.GetAppSetting<string>("AppSetting.SmtpPort", () =>
                {
                    return FENRIZA.AppServices.AppSetting.AsString("SmtpPort");
                });
            }
        }

        public static string SmtpUser
        {
            get
            {
                return WebSessionState.GetAppSetting<string>("AppSetting.SmtpUser", () =>
                {
                    return FENRIZA.AppServices.AppSetting.AsString("SmtpUser");
                });
            }
        }
        public static string SmtpPassword
        {
            get
            {
                return WebSessionState.GetAppSetting<string>("AppSetting.SmtpPassword", () =>
                {
                    return FENRIZA.AppServices.AppSetting.AsString("SmtpPassword");
                });
            }
        }
        public static string SmtpDomain
        {
            get
            {
                return WebSessionState.GetAppSetting<string>("AppSetting.SmtpDomain", () =>
                {
                    return FENRIZA.AppServices.AppSetting.AsString("SmtpDomain");
                });
            }
        }

        public static string FeedbackEmailAddrress
        {
            get
            {
                // The key and setting name are AppSetting.FeedbackEmail and FeedbackEmail, while
                // the property keeps the "Addrress" spelling.
                return WebSessionState.GetAppSetting<string>("AppSetting.FeedbackEmail", () =>
                {
                    return FENRIZA.AppServices.AppSetting.AsString("FeedbackEmail");
                });
            }
        }

        public static bool HideDocumentTemplates
        {
            get
            {
                return WebSessionState.GetAppSetting<bool>("AppSetting.HideDocumentTemplates", () =>
                {
                    // Read as a boolean through GetAppSetting, not through the settings reader
                    // used by the other web flags.
                    return FENRIZA.AppServices.AppSetting.AsBoolean("HideDocumentTemplates");
                });
            }
        }

        public static string RegisterLawFirmButtonText
        {
            get
            {
                var text =  WebSessionState.GetSetting<string>("Current.RegisterLawFirmButtonText", (x) =>
                {
                    return x.AsString("WebRegisterLawFirmButtonText");
                });
                // The fallback runs after GetSetting on every read, so a blank or whitespace
                // setting shows "Law Firm". The default is never stored.
                if (string.IsNullOrWhiteSpace(text))
                {
                    text = "Law Firm";
                }

                return text;
            }
        }

        public static string RegisterLawFirmHelperText
        {
            get
            {
                var text = WebSessionState.GetSetting<string>("Current.RegisterLawFirmHelperText", (x) =>
                 {
                     return x.AsString("WebRegisterLawFirmHelperText");
                 });
                // The same fallback pattern as the button text. An unset
                // WebRegisterLawFirmHelperText shows "Law Firm Information".
                if (string.IsNullOrWhiteSpace(text))
                {
                    text = "Law Firm Information";
                }

                return text;
            }
        }

        public static string RegisterAttorneyButtonText
        {
            get
            {
                var text =  WebSessionState.GetSetting<string>("Current.RegisterAttorneyButtonText", (x) =>
                {
                    return x.AsString("WebRegisterAttorneyButtonText");
                });
                // An empty or whitespace WebRegisterAttorneyButtonText becomes "Attorney"; a set
                // value such as "Counsel" is returned unchanged.
                if (string.IsNullOrWhiteSpace(text))
                {
                    text = "Attorney";
                }

                return text;
            }
        }

        public static string RegisterAttorneyHelperText
        {
            get
            {
                var text =  WebSessionState.GetSetting<string>("Current.RegisterAttorneyHelperText", (x) =>
                {
                    return x.AsString("WebRegisterAttorneyHelperText");
                });
                // The default "Attorney Information" applies only when the setting is null, empty
                // or whitespace.
                if (string.IsNullOrWhiteSpace(text))
                {
                    text = "Attorney Information";
                }

                return text;
            }
        }

        public static string RegisterPublicButtonText
        {
            get
            {
                var text = WebSessionState.GetSetting<string>("Current.RegisterPublicButtonText", (x) =>
                {
                    return x.AsString("WebRegisterPublicButtonText");
                });
                // Falls back to "Web Access" for a blank WebRegisterPublicButtonText.
                if (string.IsNullOrWhiteSpace(text))
                {
                    text = "Web Access";
                }

                return text;
            }
        }

        public static string RegisterPublicHelperText
        {
            get
            {
                var text = WebSessionState.GetSetting<string>("Current.RegisterPublicHelperText", (x) =>
                {
                    return x.AsString("WebRegisterPublicHelperText");
                });
                // Falls back to "Web Access Information" for a blank WebRegisterPublicHelperText.
                if (string.IsNullOrWhiteSpace(text))
                {
                    text = "Web Access Information";
                }

                return text;
            }
        }

        public static bool RegisterPublic
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.RegisterPublic", (x) =>
                {
                    // The flag comes from WebShowRegisterPublic and is separate from the button
                    // and helper texts above, which have defaults of their own.
                    return x.AsBoolean("WebShowRegisterPublic");
                });
            }
        }

        public static bool RegisterAttorney
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.RegisterAttorney", (x) =>
                {
                    return x.AsBoolean("WebShowRegisterAttorney");
                });
            }
        }

        public static bool RegisterLawFirm
        {
            get
            {
                return WebSessionState.GetSetting<bool>("Current.RegisterLawFirm", (x) =>
                {
                    // Reads WebShowRegisterLawFirm, distinct from RegistrationShowLawFirm above,
                    // which reads WebRegistrationShowLawFirm.
                    return x.AsBoolean("WebShowRegisterLawFirm");
                });
            }
        }
        /// <summary>
        /// Unlike the cache and session fields, this field is public, so other code can reach the
        /// Lazy directly. The default Lazy mode runs the factory once even under concurrent first
        /// access, and caches any exception the factory throws, so later reads of Value throw
        /// again.
        /// </summary>
        public static Lazy<Benchmark.Core.ISetting> _settings = new Lazy<Benchmark.Core.ISetting>(() => {
            return DataAccess.GetSettings();
        });
        /// <summary>
        /// Created from DataAccess on the first read of Cache and then shared by all requests in
        /// the process.
        /// </summary>
        static Lazy<Benchmark.Core.ICache> _cache = new Lazy<Benchmark.Core.ICache>(() => {
            return DataAccess.GetCache();
        });
        /// <summary>
        /// This is the Benchmark.Core session object returned by DataAccess, not HttpContext
        /// session. NumberSearchers reads and writes through it.
        /// </summary>
        static Lazy<Benchmark.Core.ISession> _session = new Lazy<Benchmark.Core.ISession>(() => {
            return DataAccess.GetSession();
        });
        /// <summary>
        /// The first access to each of these three properties triggers its DataAccess call; later
        /// reads return the same instance.
        /// </summary>
        public static Benchmark.Core.ISetting Settings { get { return _settings.Value; } }
        public static Benchmark.Core.ICache Cache { get { return _cache.Value; } }
        public static Benchmark.Core.ISession Session { get { return _session.Value; } }
    }
}
