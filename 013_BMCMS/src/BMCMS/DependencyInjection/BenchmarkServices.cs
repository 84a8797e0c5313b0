/*
 * Hands callers fully built Benchmark.Business services by assembling a new SimpleInjector
 * container on each call. The connection, the user, the shared cache and a fresh session are
 * registered as instances. Settings and the weapon-license provider are registered as types, and
 * every data-access interface is registered as a collection of at most one class, chosen by app
 * setting through ConfiguredType or else found in Benchmark.Data. ServiceCache wraps the
 * process-wide MemoryCache, ServiceSession keeps values in a dictionary for as long as the call's
 * services, and ServiceSetting reads court settings through the settings data access.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Caching;
using Benchmark.Business;
using Benchmark.Core;
using Benchmark.Core.Interfaces;
using FENRIZA.AppServices;
using SimpleInjector;

namespace BMCMS.DependencyInjection
{
    /// <summary>
    /// Builds the Benchmark.Business services (CourtCase, EFile, Search, CurrentUser, EFileLog, ...) for
    /// one connection and user, the way their constructors ask for them now: each data-access
    /// interface of Benchmark.Core gets the class named by the app setting of the interface's name
    /// ("X.dll;Ns.Type", as DALFactory reads them), else Benchmark.Data's class for it.
    /// </summary>
    public static class BenchmarkServices
    {
        /// <summary>Shared by every service instance of this application.</summary>
        public static readonly ICache Cache = new ServiceCache();

        public static T Get<T>(ConnectionInfo connection, IUser user) where T : class
        {
            // Because the container is new on every call, services from separate calls share only
            // the static Cache; each call also gets its own ServiceSession.
            var container = new Container();
            container.RegisterInstance(connection);
            container.RegisterInstance<IUser>(user);
            container.RegisterInstance<ICache>(Cache);
            container.RegisterInstance<ISession>(new ServiceSession());
            // With no lifestyle given, SimpleInjector's transient default applies, so each
            // consumer gets its own ServiceSetting.
            container.Register<ISetting, ServiceSetting>();
            container.Register<IWeaponLicenseProvider, Benchmark.Business.Provider.WeaponLicense.WeaponLicenseGISProvider>();
            RegisterDALs(container);
            // The delegate runs only when CourtTypePresentations is resolved, and it reads the
            // ICourtType collection that RegisterDALs registers.
            container.Register<CourtTypePresentations>(() => container.GetInstance<IEnumerable<ICourtType>>().Execute(x => x.GetPresentations()));
            // The first GetInstance locks the container, so every registration has to come before
            // it; T's constructor dependencies are filled from the registrations above.
            return container.GetInstance<T>();
        }

        /// <summary>
        /// The court/case type presentation that Benchmark.Business.EFile.SubmitFiling reads for the
        /// filing (as the web's eFile controller sets it): an empty one where none is configured.
        /// </summary>
        public static CourtTypePresentation PresentationFor(ConnectionInfo connection, IUser user, eFile efile)
        {
            // The filing's own Presentation is tried first, then the configured one for its court
            // and case type, then an empty presentation, so the result is never null.
            return efile.Presentation
                ?? Get<CourtTypePresentations>(connection, user).GetPresentation(efile.CourtType, efile.CaseType)
                ?? new CourtTypePresentation();
        }

        private static void RegisterDALs(Container container)
        {
            // Only interfaces in the Benchmark.Core assembly whose full name starts with
            // "Benchmark.Core.I" and which extend IDAL are taken, and IDAL itself is excluded.
            IEnumerable<Type> dalTypes = typeof(IDAL).Assembly.GetTypes().Where(x => x.IsInterface && x != typeof(IDAL) &&
                x.FullName.StartsWith("Benchmark.Core.I") && typeof(IDAL).IsAssignableFrom(x));
            Type[] dataTypes = null;

            foreach (Type dalType in dalTypes)
            {
                // The app setting is looked up under the interface's simple name, for example
                // ICourtType; a non-empty setting naming a type that cannot be loaded throws here.
                Type dalClass = ConfiguredType(AppSetting.AsString(dalType.Name));
                if (dalClass == null)
                {
                    // Benchmark.Data is loaded at most once, and only when some interface has no
                    // setting.
                    if (dataTypes == null)
                        dataTypes = Assembly.Load("Benchmark.Data").GetTypes();
                    // The first concrete class assignable to the interface is taken, so when
                    // several qualify, GetTypes order decides which one.
                    dalClass = dataTypes.FirstOrDefault(x => !x.IsAbstract && dalType.IsAssignableFrom(x));
                }
                // Registering a collection lets an interface with no class still resolve, as an
                // empty sequence, and consumers receive IEnumerable of the interface.
                container.Collection.Register(dalType, dalClass == null ? Type.EmptyTypes : new[] { dalClass });
            }
        }

        /// <summary>"X.dll;Ns.Type[,...]" or "Ns.Type" (this assembly); null for an empty setting.</summary>
        public static Type ConfiguredType(string creationInfo)
        {
            // Example: "Custom.dll;Ns.CourtTypeDAL,Custom" loads assembly Custom and type
            // Ns.CourtTypeDAL, because text after the first comma is dropped.
            if (string.IsNullOrEmpty(creationInfo))
                return null;
            // With no semicolon, the type is looked up in this assembly; throwOnError true makes
            // an unknown name throw instead of returning null.
            if (creationInfo.IndexOf(";") < 0)
                return Assembly.GetExecutingAssembly().GetType(creationInfo, true);

            // The folder and the extension are stripped, so only the file name picks the assembly
            // to load.
            string assemblyName = Path.GetFileNameWithoutExtension(creationInfo.Split(';')[0]);
            string typeName = creationInfo.Split(';')[1].Split(',')[0];
            return Assembly.Load(assemblyName).GetType(typeName, true);
        }
    }

    /// <summary>The service's cache: the process-wide MemoryCache.</summary>
    public class ServiceCache : ICache
    {
        /// <summary>
        /// MemoryCache.Default is process-wide, so entries are shared with any other code in the
        /// process that uses the default cache.
        /// </summary>
        private readonly MemoryCache _cache = MemoryCache.Default;

        public bool Contains(string key) { return _cache.Contains(key); }

        public void Insert(string key, object value, DateTime time, TimeSpan span)
        {
            // Null is ignored because MemoryCache.Set rejects null values, so any earlier value
            // under the key stays.
            if (value == null) return;
            var policy = new CacheItemPolicy();
            // A positive span gives sliding expiration and takes precedence over time; otherwise a
            // future time gives absolute expiration, and if neither applies the entry has no
            // expiry. Example: a span of ten minutes keeps the entry for as long as it is read at
            // least every ten minutes.
            if (span > TimeSpan.Zero) policy.SlidingExpiration = span;
            else if (time > DateTime.Now) policy.AbsoluteExpiration = time;
            _cache.Set(key, value, policy);
        }

        public T Get<T>(string key)
        {
            object value = _cache.Get(key);
            // A missing key or a value of another type gives default(T) instead of throwing.
            return value is T ? (T)value : default(T);
        }

        public bool Exists() { return true; }

        public void Remove(string key) { _cache.Remove(key); }

        public void Update<T>(string key, T value)
        {
            // Updating with null removes the key; any other value is stored with no expiry,
            // replacing any earlier policy.
            if (value == null) _cache.Remove(key);
            else _cache.Set(key, value, new CacheItemPolicy());
        }

        public void Clear()
        {
            // ToList takes a snapshot first, so entries are removed from the cache without
            // changing the sequence being looped over.
            foreach (var item in _cache.ToList())
                _cache.Remove(item.Key);
        }
    }

    /// <summary>A web service call has no ASP.NET session: the values live as long as the call's services.</summary>
    public class ServiceSession : ISession
    {
        /// <summary>
        /// The values live only in this instance, which BenchmarkServices.Get creates once per
        /// call.
        /// </summary>
        private readonly Dictionary<string, object> _values = new Dictionary<string, object>();

        public bool Contains(string key) { return _values.ContainsKey(key); }
        public void Insert(string key, object value) { _values[key] = value; }
        public T Get<T>(string key)
        {
            object value;
            // A missing key or a value of another type gives default(T).
            return _values.TryGetValue(key, out value) && value is T ? (T)value : default(T);
        }
        public bool Exists() { return true; }
        public void Remove(string key) { _values.Remove(key); }
        public void Update<T>(string key, T value) { _values[key] = value; }
        public void Abandon() { _values.Clear(); }
        public void Clear() { _values.Clear(); }
        public object this[string key]
        {
            // Reading a missing key through the indexer returns null instead of throwing; setting
            // it adds or replaces the value.
            get { object value; return _values.TryGetValue(key, out value) ? value : null; }
            set { _values[key] = value; }
        }
        public int Timeout { get; set; }
    }

    /// <summary>Court settings (tblSetting) read through the settings data access, as the web reads them.</summary>
    public class ServiceSetting : ISetting
    {
        private readonly IEnumerable<ISettings> _settings;

        public ServiceSetting(IEnumerable<ISettings> settings)
        {
            _settings = settings;
        }

        public Setting GetSetting(string settingKey, string category = null)
        {
            // The lookup goes through the ISettings collection registered by RegisterDALs, and a
            // null category is passed on as given.
            return _settings.Execute(x => x.GetSettingByKeyAndCategory(settingKey, category));
        }

        private string Value(string key)
        {
            Setting setting = GetSetting(key);
            return setting == null ? null : setting.SettingValue;
        }

        private bool Flag(string key)
        {
            bool value;
            // A missing setting, a null value, or text that does not parse as a bool all count as
            // false; "True" and "true" both count as true.
            return bool.TryParse(Value(key), out value) && value;
        }

        public bool HideWebClosedCaseEvents { get { return Flag("WebHideClosedCaseEvents"); } }
        /// <summary>
        /// Returns a new empty collection on every read.
        /// </summary>
        public CourtPersonalEventPartyLinks CalendarLinks { get { return new CourtPersonalEventPartyLinks(); } }
        public bool StampProposedOrderDocket { get { return Flag("WebStampProposedOrderDocket"); } }
        public bool StoreDocumentsAsPdfA { get { return Flag("StoreDocumentsAsPdfA"); } }
        public bool StripPDFAForDownloads { get { return Flag("WebStripPDFAForDownloads"); } }
        public string SignedLinkedDocumentsStorageLocation { get { return Value("WebSignedLinkedDocumentsStorageLocation"); } }
        public string WLGISEndpoint { get { return Value("WLGISEndpoint"); } }
        public List<string> WLCourtTypes
        {
            get
            {
                string courtTypes = Value("WLCourtTypes");
                // Example: "CV, CR,,TR" gives "CV", " CR" and "TR": empty entries are dropped but
                // spaces are kept.
                return string.IsNullOrWhiteSpace(courtTypes) ? new List<string>()
                    : courtTypes.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).ToList();
            }
        }
        public bool FlattenRedactedImagesOnDownload { get { return Flag("FlattenRedactedImagesOnDownload"); } }
    }
}
