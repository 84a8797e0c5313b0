namespace Benchmark.Domain.MainModule.Services
{
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;

    /// <summary>
    /// The repository for dealing with main module service information
    /// </summary>
    public interface IServiceRepository : IRepository<cService>
    {
        /// <summary>
        /// Gets one setting of a named service by setting name.
        /// </summary>
        cServiceSetting GetServiceSetting(string serviceName, string settingName);

        /// <summary>
        /// Gets a service by its name.
        /// </summary>
        cService GetServiceInformation(string serviceName);

        /// <summary>
        /// Gets a service by its identifier.
        /// </summary>
        cService GetServiceInformation(int serviceId);
    }
}
