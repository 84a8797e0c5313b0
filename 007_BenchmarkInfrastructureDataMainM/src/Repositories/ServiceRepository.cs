/*
 * Looks up service records through the main-module unit of work, always loading each service
 * together with its ServiceSettings. Each lookup first checks its argument. It then casts the
 * inherited UnitOfWork to IMainModuleUnitOfWork to reach the Services query, and throws
 * InvalidOperationException naming this class when that cast fails. Service names match without
 * regard to case or surrounding spaces, and the setting lookup then narrows the loaded service's
 * settings by name.
 */
using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Services;
using Benchmark.Domain.MainModule.Settings;
using Benchmark.Infrastructure.Data.MainModule.Resources;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using System.Data.Entity.Core.Objects;
using FENRIZA.Infrastructure.Data.Core;
using FENRIZA.Infrastructure.Data.Core.Extensions;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Domain.Core.Specification;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
  public class ServiceRepository:FENRIZA.Infrastructure.Data.Core.Repository<cService>,IServiceRepository
  {
    #region Constructors

    public ServiceRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager)
    {
    }
    #endregion Constructors

    #region IServiceRepository implementation

    /// <summary>
    /// Returns null both when no service matches and when the service has no setting of that name,
    /// so callers cannot tell the two cases apart from the result.
    /// </summary>
    public cServiceSetting GetServiceSetting(string serviceName, string settingName)
    {
      // Blank or whitespace-only names are rejected before any query runs.
      if(string.IsNullOrEmpty(serviceName) || string.IsNullOrWhiteSpace(serviceName))
      {
        throw new ArgumentException("serviceName");
      }
      if (string.IsNullOrEmpty(settingName) || string.IsNullOrWhiteSpace(settingName))
      {
        throw new ArgumentException("settingName");
      }
      
      // Services is reached through IMainModuleUnitOfWork, so a unit of work of any other type
      // ends in InvalidOperationException rather than a query.
      var queryContext = UnitOfWork as IMainModuleUnitOfWork;
      if (queryContext != null)
      {
        // Both sides are lower-cased and trimmed, so " Billing " finds a stored "billing";
        // SingleOrDefault throws if two stored names reduce to the same text.
        var service = queryContext.Services
                                   .Include(s => s.ServiceSettings)
                                   .Where(s => s.ServiceName.ToLower().Trim() == serviceName.ToLower().Trim()).SingleOrDefault();
        if (service == null)
        {
          return null;
        }
        // Setting names are only trimmed, not lower-cased, so their casing must match; if names
        // repeat, the first match wins.
        return service.ServiceSettings.Where(x => x.SettingName.Trim() == settingName.Trim()).FirstOrDefault();
      }
      else
      {
        throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture
                                                        , Messages.exception_InvalidStoreContext
                                                        , this.GetType().Name));
      }
    }

    public cService GetServiceInformation(string serviceName)
    {
      if (string.IsNullOrEmpty(serviceName) || string.IsNullOrWhiteSpace(serviceName))
      {
        throw new ArgumentException("serviceName");
      }

      var queryContext = UnitOfWork as IMainModuleUnitOfWork;
      if (queryContext != null)
      {
        // Uses the same case- and space-insensitive, eager-loading match as GetServiceSetting, but
        // returns the whole service, or null when none matches.
        var service = queryContext.Services
                                  .Include(s => s.ServiceSettings)
                                  .Where(s => s.ServiceName.ToLower().Trim() == serviceName.ToLower().Trim()).SingleOrDefault();
        return service;
      }
      else
      {
        throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture
                                                        , Messages.exception_InvalidStoreContext
                                                        , this.GetType().Name));
      }
    }

    public cService GetServiceInformation(int serviceId)
    {
      // Zero and negative ids are rejected, so only positive keys reach the store.
      if (serviceId <= 0)
      {
        throw new ArgumentException("serviceId");
      }

      var queryContext = UnitOfWork as IMainModuleUnitOfWork;
      if (queryContext != null)
      {
        // Key lookup; SingleOrDefault yields null when no row has this id.
        var service = queryContext.Services
                                  .Include(s => s.ServiceSettings)
                                  .Where(s => s.ServiceID == serviceId).SingleOrDefault();
        return service;
      }
      else
      {
        throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture
                                                        , Messages.exception_InvalidStoreContext
                                                        , this.GetType().Name));
      }
    }
    #endregion IServiceRepository implementation
  }
}
