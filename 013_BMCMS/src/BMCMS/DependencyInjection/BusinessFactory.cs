/*
 * Creates the business-actions implementation named by the "IBusinessActions" app setting through
 * ClassCreator; an empty setting gives null.
 */
using Benchmark.Core;

using BMCMS.Common;
using FENRIZA.AppServices;
using Benchmark.Business;

namespace BMCMS.DependencyInjection
{
    public class BusinessFactory
    {
        public static IBusinessActions GetBusinessActionsBusiness()
        {
            return (IBusinessActions)ClassCreator.CreateNewInstance(AppSetting.AsString("IBusinessActions"));
        }
    }
}
