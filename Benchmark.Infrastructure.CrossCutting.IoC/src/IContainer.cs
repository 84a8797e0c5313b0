using System;

namespace Benchmark.Infrastructure.CrossCutting.IoC
{
    /// <summary>
    /// The service locator the distributed services resolve their application services from.
    /// </summary>
    public interface IContainer
    {
        /// <summary>An instance of the service with its whole dependency graph.</summary>
        TService Resolve<TService>();

        /// <summary>An instance of the given service type.</summary>
        object Resolve(Type serviceType);

        /// <summary>Makes one existing instance the service (for the life of the container).</summary>
        void RegisterInstance(Type serviceType, object instance);
    }
}
