/*
 * A static lookup facade that hands out business services, data-access collections and controllers
 * by resolving them from the SimpleInjector container stored in IoC.IoC.Container. Every getter
 * goes through GetService, so all of them depend on RegisterIOC having run first and on the
 * container holding a registration for the requested type.
 */
using Benchmark.Business;
using Benchmark.Core;
using IoC;
using SimpleInjector;
using System.Collections.Generic;
using System.Web;
using Party = Benchmark.Business.Party;
using CourtEvent = Benchmark.Business.CourtEvent;
using CourtCase = Benchmark.Business.CourtCase;
using Package = Benchmark.Business.Package;
using Query = Benchmark.Business.Query;
using Report = Benchmark.Business.Report;
using WebRole = Benchmark.Business.WebRole;

namespace BenchmarkWeb.Application
{
  public static class DataAccess
  {
    /// <summary>
    /// Reads the static Container on each call, so it sees whatever RegisterIOC last assigned.
    /// Before that the property is null and the call throws NullReferenceException, and an
    /// unregistered T makes SimpleInjector throw ActivationException.
    /// </summary>
    private static T GetService<T>() where T : class
    {
      return IoC.IoC.Container.GetInstance<T>();
    }

    /// <summary>
    /// Asks for IEnumerable&lt;T&gt; rather than T because RegisterDALs registers each data
    /// interface as a collection. If two option assemblies both implement T, the sequence yields
    /// two instances, one per assembly; if no option assembly implements T, the sequence is empty.
    /// </summary>
    public static IEnumerable<T> GetDAL<T>() where T : class
    {
      return GetService<IEnumerable<T>>();
    }

    /// <summary>
    /// Controllers resolve here because RegisterIOC, when mvc is true, registers the MVC
    /// controllers of the assembly that contains RegisterIOC.
    /// </summary>
    public static T GetController<T>() where T : class
    {
      return GetService<T>();
    }

    public static Party GetPartyService()
    {
      return GetService<Party>();
    }

    public static CourtEvent GetCourtEventService()
    {
      return GetService<CourtEvent>();
    }

    public static WebPurchase GetWebPurchaseService()
    {
      return GetService<WebPurchase>();
    }

    /// <summary>
    /// Fully qualified so that it names Benchmark.Business.Settings, the same type that IoC
    /// registers under its Settings alias.
    /// </summary>
    public static Benchmark.Business.Settings GetSettingsService()
    {
      return GetService<Benchmark.Business.Settings>();
    }

    public static CaseFileRequests GetCaseFileRequestsService()
    {
      return GetService<CaseFileRequests>();
    }

    public static EFile GetEfileService()
    {
      return GetService<EFile>();
    }

    /// <summary>
    /// ISetting, ICache and ISession are not among the types that RegisterBusiness registers, so
    /// these three resolve only through registrations made by the mainRegister delegate.
    /// </summary>
    public static ISetting GetSettings()
    {
      return GetService<ISetting>();
    }

    public static ICache GetCache()
    {
      return GetService<ICache>();
    }

    public static ISession GetSession()
    {
      return GetService<ISession>();
    }

    public static CaseDocket GetCaseDocketService()
    {
      return GetService<CaseDocket>();
    }

    public static CourtCase GetCourtCaseService()
    {
      return GetService<CourtCase>();
    }

    public static DocumentTemplateHelper GetDocumentTemplateHelperService()
    {
      return GetService<DocumentTemplateHelper>();
    }

    public static InCourt GetInCourtService()
    {
      return GetService<InCourt>();
    }

    public static DocumentTemplateInfo GetDocumentTemplateService()
    {
      return GetService<DocumentTemplateInfo>();
    }

    public static Nitrous GetNitrousService()
    {
      return GetService<Nitrous>();
    }

    public static Notes GetNotesService()
    {
      return GetService<Notes>();
    }

    public static Package GetPackageService()
    {
      return GetService<Package>();
    }

    public static JudicialTaskInfo GetJudicialTaskService()
    {
      return GetService<JudicialTaskInfo>();
    }

    public static Query GetQueryService()
    {
      return GetService<Query>();
    }

    public static Report GetReportService()
    {
      return GetService<Report>();
    }

    public static RecentActivity GetRecentActivityService()
    {
      return GetService<RecentActivity>();
    }

    public static Search GetSearchService()
    {
      return GetService<Search>();
    }

    public static WebPreferences GetWebPreferencesService()
    {
      return GetService<WebPreferences>();
    }

    public static Benchmark.Business.CurrentUser GetCurrentUserService()
    {
      return GetService<Benchmark.Business.CurrentUser>();
    }

    public static WebLog GetWebLogService()
    {
      return GetService<WebLog>();
    }

    public static ReviewCaseInfo GetReviewCaseService()
    {
      return GetService<ReviewCaseInfo>();
    }

    public static JudgeTodayInfo GetJudgeTodayService()
    {
      return GetService<JudgeTodayInfo>();
    }

    public static WorkQueue GetWorkQueueService()
    {
      return GetService<WorkQueue>();
    }

    public static WatchList GetWatchListService()
    {
      return GetService<WatchList>();
    }

    public static CaseSubscriptionList GetCaseSubscriptionListService()
    {
      return GetService<CaseSubscriptionList>();
    }

    /// <summary>
    /// WebRole, like WorkQueue, WatchList and CaseSubscriptionList, is not registered by
    /// RegisterBusiness, so resolving it relies on mainRegister.
    /// </summary>
    public static WebRole GetWebRoleService()
    {
      return GetService<WebRole>();
    }
  }
}
