using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Benchmark.Application.Logging;
using Benchmark.Application.MainModule.CourtCaseManagement;
using Benchmark.Infrastructure.Data.MainModule.Repositories;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using Unity;
using Unity.Injection;
using Unity.Lifetime;

namespace Benchmark.Infrastructure.CrossCutting.IoC
{
    /// <summary>
    /// The composition root over Unity. Registered:
    /// - the unit of work (IMainModuleUnitOfWork: BenchmarkMainModuleUnitOfWork over the
    ///   BenchmarkMainModuleUnitOfWork connection string), one per Resolve call, so that the
    ///   services and repositories of one operation share it and save together;
    /// - every 007 repository, under the 004 contract it implements (ICourtCaseRepository: CourtCaseRepository, ...);
    /// - every 002 application service, under its contract (ICourtCaseManagementService:
    ///   CourtCaseManagementService, IJailManagementService: JailManagementService, ...);
    /// - 001 ILogService (LogService) and ITraceManager (TraceManager).
    /// Contracts are paired with the classes by the rule "contract name = I + class name" (and
    /// IeRecordManagementService: eRecordServiceManagement), inside Benchmark.* namespaces.
    /// </summary>
    public sealed class IoCUnityContainer : IContainer
    {
        private readonly IUnityContainer _container = new UnityContainer();

        public IoCUnityContainer()
        {
            _container.RegisterType<IMainModuleUnitOfWork, BenchmarkMainModuleUnitOfWork>(new PerResolveLifetimeManager(), new InjectionConstructor());
            _container.RegisterType<ILogService, LogService>(new TransientLifetimeManager());
            _container.RegisterType<ITraceManager, TraceManager>(new ContainerControlledLifetimeManager(), new InjectionConstructor());

            foreach (KeyValuePair<Type, Type> registration in Registrations(typeof(CourtCaseRepository).Assembly, "Benchmark.Infrastructure.Data.MainModule.Repositories")
                .Concat(Registrations(typeof(CourtCaseManagementService).Assembly, "Benchmark.Application.MainModule")))
            {
                _container.RegisterType(registration.Key, registration.Value, new TransientLifetimeManager());
            }
        }

        /// <summary>
        /// The contract/implementation pairs of an assembly: each public concrete class of the
        /// namespace with a Benchmark.* interface named "I" + its name (case-insensitive).
        /// </summary>
        public static IEnumerable<KeyValuePair<Type, Type>> Registrations(Assembly assembly, string namespacePrefix)
        {
            foreach (Type type in assembly.GetTypes().Where(t => t.IsClass && t.IsPublic && !t.IsAbstract && t.Namespace != null && t.Namespace.StartsWith(namespacePrefix, StringComparison.Ordinal)))
            {
                foreach (Type contract in type.GetInterfaces().Where(i => i.Namespace != null && i.Namespace.StartsWith("Benchmark.", StringComparison.Ordinal)))
                {
                    if (IsContractOf(contract, type))
                        yield return new KeyValuePair<Type, Type>(contract, type);
                }
            }
        }

        private static bool IsContractOf(Type contract, Type type)
        {
            if (string.Equals(contract.Name, "I" + type.Name, StringComparison.OrdinalIgnoreCase))
                return true;
            // eRecordServiceManagement implements IeRecordManagementService.
            return string.Equals(contract.Name, "IeRecordManagementService", StringComparison.Ordinal)
                && string.Equals(type.Name, "eRecordServiceManagement", StringComparison.Ordinal);
        }

        public TService Resolve<TService>()
        {
            return _container.Resolve<TService>();
        }

        public object Resolve(Type serviceType)
        {
            if (serviceType == null)
                throw new ArgumentNullException("serviceType");
            return _container.Resolve(serviceType);
        }

        public void RegisterInstance(Type serviceType, object instance)
        {
            if (serviceType == null)
                throw new ArgumentNullException("serviceType");
            if (instance == null)
                throw new ArgumentNullException("instance");
            _container.RegisterInstance(serviceType, instance);
        }
    }
}
