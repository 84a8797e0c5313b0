/*
 * Declares service bookkeeping: adding and updating log entries, checking whether a service is
 * active by id or by name, and initializing settings.
 */
using Benchmark.Domain.MainModule.Entities;
namespace Benchmark.Application.MainModule.ServicesManagement
{
    public interface IServiceManagementService
    {
        void AddLogEntry(cServiceLog entry);

        void UpdateLogEntry(cServiceLog entry);

        bool ServiceIsActive(int serviceId);

        bool ServiceIsActive(string serviceName);

        void InitializeServiceSettings();
    }
}
