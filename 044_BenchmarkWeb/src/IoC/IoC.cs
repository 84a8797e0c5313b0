/*
 * Builds the application's SimpleInjector container and publishes it. RegisterIOC runs the
 * caller's registrations and then the data-access collections. It adds the business classes,
 * providers and, optionally, the MVC controllers, then verifies the container. Only after that
 * does it install the container as MVC's dependency resolver and store it in Container.
 * RegisterIOCSimple repeats the data and business steps on a container the caller supplies and
 * does not publish it. GetInterfaceMethods uses reflection over the dal classes to write interface
 * source text.
 */
using Benchmark.Business;
using Benchmark.Business.Provider.WeaponLicense;
using Benchmark.Core;
using Benchmark.Core.Interfaces;
using Benchmark.Data;
using SimpleInjector;
using SimpleInjector.Integration.Web.Mvc;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Web.Mvc;
using CaseLists = Benchmark.Business.CaseLists;
using CourtCase = Benchmark.Business.CourtCase;
using CourtEvent = Benchmark.Business.CourtEvent;
using Package = Benchmark.Business.Package;
using Party = Benchmark.Business.Party;
using Query = Benchmark.Business.Query;
using Report = Benchmark.Business.Report;
using Settings = Benchmark.Business.Settings;
using WebLink = Benchmark.Business.WebLink;

namespace IoC
{
  public static class IoC
  {
    public static Container Container { get; private set; }

    public static void GetInterfaceMethods()
    {
      StringBuilder sb = new StringBuilder();
      // Declared as null first so that the lambda below can call itself for nested generic
      // arguments.
      Func<Type, string> ToGenericTypeString = null;

      ToGenericTypeString = t =>
      {
        if (!t.IsGenericType)
        {
          return t.FullName;
        }
        var typeName = t.GetGenericTypeDefinition().Name;
        // Strips the arity suffix while keeping FullName for non-generic types. For example,
        // IEnumerable<List<int>> becomes IEnumerable<List<System.Int32>>.
        typeName = typeName.Substring(0, typeName.IndexOf('`'));
        var genericArgs = string.Join(",", t.GetGenericArguments().Select(ta => ToGenericTypeString(ta)).ToArray());
        return typeName + "<" + genericArgs + ">";
      };

      foreach (Type type in new List<Type> {
        typeof(dalCase),
        typeof(dalCaseDocket),
        typeof(dalCaseFileRequest),
        typeof(dalCaseList),
        typeof(dalCmdParms),
        typeof(dalCountyBranch),
        typeof(dalCourtEvent),
        typeof(dalCourtType),
        typeof(dalDocument),
        typeof(dalDocumentTemplate),
        typeof(dalEFile),
        typeof(dalInCourt),
        typeof(dalJail),
        typeof(dalJudgeToday),
        typeof(dalJudicialTask),
        typeof(dalLink),
        typeof(dalLog),
        typeof(dalNitrous),
        typeof(dalNotes),
        typeof(dalPackage),
        typeof(dalParty),
        typeof(dalProcessorQueue),
        typeof(dalQuery),
        typeof(dalRecentActivity),
        typeof(dalReport),
        typeof(dalReviewCase),
        typeof(dalSearch),
        typeof(dalSettings),
        typeof(dalUser)
      })
      {
        sb.AppendLine("------------------ " + type.Name + " ----------------------");
        sb.AppendLine();
        sb.AppendLine("namespace Benchmark.Core");
        sb.AppendLine("{");
        sb.AppendLine("using System;");
        // Replace drops every occurrence of dal and the line then prefixes I, so dalCase yields
        // ICase.
        sb.AppendLine("public class I" + type.Name.Replace("dal", ""));
        sb.AppendLine("{");
        foreach (MethodInfo method in type.GetMethods())
        {
          var returnType = method.ReturnType == typeof(void) ? "void" : ToGenericTypeString(method.ReturnType);
          sb.AppendLine(string.Format("{0} {1}({2});", returnType, method.Name,
            string.Join(", ", method.GetParameters().Select(x => ToGenericTypeString(x.ParameterType) + " " + x.Name))));
        }

        sb.AppendLine("}");
        sb.AppendLine("}");
        sb.AppendLine();
        sb.AppendLine("------------------ " + type.Name + " ----------------------");
        sb.AppendLine();
        sb.AppendLine();
        sb.AppendLine();
        sb.AppendLine();
      }
    }

    private static void RegisterDALs(Container container, HashSet<Options> options)
    {
      // IDAL itself is excluded explicitly because its name starts with Benchmark.Core.I and
      // IsAssignableFrom is true for a type compared with itself.
      IEnumerable<Type> dalTypes =
        Assembly.Load("Benchmark.Core").GetTypes().Where(x => x.FullName != "Benchmark.Core.IDAL" &&
        x.FullName.StartsWith("Benchmark.Core.I") && typeof(IDAL).IsAssignableFrom(x));

      Dictionary<Type, List<Type>> types = new Dictionary<Type, List<Type>>();

      // Seeding every interface with an empty list gives each one a collection registration even
      // when no option supplies a class, so resolving its IEnumerable yields an empty sequence.
      foreach (var dalType in dalTypes)
        types.Add(dalType, new List<Type>());

      foreach (Options option in options)
      {
        // Turns underscores into dots to form the assembly name, so Benchmark_Data loads
        // Benchmark.Data. Assembly.Load throws if no such assembly is found.
        IEnumerable<Type> dataTypes =
          Assembly.Load(option.ToString().Replace("_", ".")).GetTypes().Where(x => typeof(IDAL).IsAssignableFrom(x));
        foreach (var dalType in dalTypes)
        {
          // Only the first matching class per assembly is taken, so an assembly with two
          // implementations of one interface contributes just one.
          Type dalClass = dataTypes.FirstOrDefault(x => dalType.IsAssignableFrom(x));
          if (dalClass != null)
            types[dalType].Add(dalClass);
        }

      }
      foreach (var entry in types)
        container.RegisterCollection(entry.Key, entry.Value);
    }

    private static void RegisterBusiness(Container container)
    {
      container.Register<CaseDocket>();
      container.Register<CaseFileRequests>();
      container.Register<CaseLists>();
      container.Register<CourtCase>();
      container.Register<CourtEvent>();
      container.Register<CurrentUser>();
      container.Register<DocumentTemplateInfo>();
      container.Register<DocumentTemplateHelper>();
      container.Register<eFile>();
      container.Register<InCourt>();
      container.Register<Jail>();
      container.Register<JudgeTodayInfo>();
      container.Register<JudicialTaskInfo>();
      container.Register<Nitrous>();
      container.Register<Notes>();
      container.Register<Package>();
      container.Register<Party>();
      container.Register<Query>();
      container.Register<RecentActivity>();
      container.Register<Report>();
      container.Register<ReviewCaseInfo>();
      container.Register<Search>();
      container.Register<Settings>();
      container.Register<WebFeedbackSvc>();
      container.Register<WebLink>();
      container.Register<WebLog>();
      container.Register<WebPreferences>();
      container.Register<EFileLog>();

      container.Register<Benchmark.Business.Word.AsposeWordsProcessor>();
    }

    public static void RegisterIOC(Action<Container> mainRegister, HashSet<Options> options, Action<Container> alternateVerify = null, bool mvc = true)
    {
      Container container = new Container();

      // Caller registrations run first. By default SimpleInjector rejects a second registration of
      // the same service, so mainRegister must not register the types added below.
      mainRegister(container);
      RegisterDALs(container, options);
      RegisterBusiness(container);
      RegisterProviders(container);
      container.Register<CourtTypePresentations>(() => {
        return container.GetInstance<IEnumerable<ICourtType>>().Execute(x => x.GetPresentations());
      });

      if (mvc)
      {
        container.RegisterMvcControllers(Assembly.GetExecutingAssembly());
        container.RegisterMvcIntegratedFilterProvider();
      }

      // A supplied alternateVerify replaces Verify entirely, so the caller decides how, or
      // whether, the container is checked.
      if (alternateVerify != null)
      {
        alternateVerify(container);
      }
      else
      {
        container.Verify();
      }

      // These are set last, so a failed verification throws before either the resolver or
      // Container is published.
      DependencyResolver.SetResolver(new SimpleInjectorDependencyResolver(container));
      Container = container;
    }

    private static void RegisterProviders(Container container)
    {
      container.Register<IWeaponLicenseProvider, WeaponLicenseGISProvider>();
    }

    public static void RegisterIOCSimple(Action<Container> mainRegister, Container container)
    {
      mainRegister(container);
      // Uses only Benchmark_Data, skips RegisterProviders and the MVC registration, and never
      // assigns Container.
      RegisterDALs(container, new HashSet<Options> { Options.Benchmark_Data });
      RegisterBusiness(container);
      container.Register<CourtTypePresentations>(() => {
        return container.GetInstance<IEnumerable<ICourtType>>().Execute(x => x.GetPresentations());
      });
      container.Verify();
    }
  }
}
