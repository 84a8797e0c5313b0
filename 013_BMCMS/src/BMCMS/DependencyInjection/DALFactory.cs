/*
 * Gives one factory method per data-access interface. Each reads an app setting named exactly like
 * the interface, such as "ICase", passes it to ClassCreator and casts the result to that
 * interface. Changing an implementation therefore needs only a configuration change. An empty
 * setting gives null, and a setting that names a type not implementing the interface makes the
 * cast throw InvalidCastException.
 */
using Benchmark.Core;

using BMCMS.Common;
using FENRIZA.AppServices;
using Benchmark.Business;
using BMCMS.Services;


namespace BMCMS.DependencyInjection
{
    public class DALFactory
    {
        /// <summary>
        /// Each call makes a new instance; nothing is cached, so a caller that wants one shared
        /// object must keep it.
        /// </summary>
        public static ICase GetCaseDAL()
        {
            return (ICase)ClassCreator.CreateNewInstance(AppSetting.AsString("ICase"));
        }

        public static ICaseDocket GetCaseDocketDAL()
        {
            return (ICaseDocket)ClassCreator.CreateNewInstance(AppSetting.AsString("ICaseDocket"));
        }

        public static ICourtEvent GetCourtEventDAL()
        {
            return (ICourtEvent)ClassCreator.CreateNewInstance(AppSetting.AsString("ICourtEvent"));
        }

        public static IDocument GetDocumentDAL()
        {
            return (IDocument)ClassCreator.CreateNewInstance(AppSetting.AsString("IDocument"));
        }

        public static IEFile GetEFileDAL()
        {
            return (IEFile)ClassCreator.CreateNewInstance(AppSetting.AsString("IEFile"));
        }

        public static ILog GetLogDAL()
        {
            return (ILog)ClassCreator.CreateNewInstance(AppSetting.AsString("ILog"));
        }

        public static INotes GetNotesDAL()
        {
            return (INotes)ClassCreator.CreateNewInstance(AppSetting.AsString("INotes"));
        }

        public static IPackage GetPackageDAL()
        {
            return (IPackage)ClassCreator.CreateNewInstance(AppSetting.AsString("IPackage"));
        }

        public static IParty GetPartyDAL()
        {
            return (IParty)ClassCreator.CreateNewInstance(AppSetting.AsString("IParty"));
        }

        public static IPendingDocuments GetPendingDocumentsDAL()
        {
            return (IPendingDocuments)ClassCreator.CreateNewInstance(AppSetting.AsString("IPendingDocuments"));
        }

        public static IRecentActivity GetRecentActivityDAL()
        {
            return (IRecentActivity)ClassCreator.CreateNewInstance(AppSetting.AsString("IRecentActivity"));
        }

        public static ISettings GetSettingsDAL()
        {
            return (ISettings)ClassCreator.CreateNewInstance(AppSetting.AsString("ISettings"));
        }
            
        public static IReport GetReportDAL()
        {
            return (IReport)ClassCreator.CreateNewInstance(AppSetting.AsString("IReport"));
        }

        /// <summary>
        /// The key is the interface name, not the method name, so GetUserDAL reads
        /// "IUserRepository".
        /// </summary>
        public static IUserRepository GetUserDAL()
        {
            return (IUserRepository)ClassCreator.CreateNewInstance(AppSetting.AsString("IUserRepository"));
        }
    }
}
