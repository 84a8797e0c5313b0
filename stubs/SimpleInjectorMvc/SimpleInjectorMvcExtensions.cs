// Stand-in for SimpleInjector.Integration.Web.Mvc (SimpleInjector's MVC integration, not served): the container
// extensions the Benchmark web site's IoC setup (044) calls, written over SimpleInjector 4.9.1 and ASP.NET MVC 5.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Web.Mvc;
using SimpleInjector.Diagnostics;

namespace SimpleInjector.Integration.Web.Mvc
{
    public static class SimpleInjectorMvcExtensions
    {
        /// <summary>
        /// Registers every concrete controller type of the given assemblies as transient. MVC disposes the
        /// controllers itself, so the disposable-transient warning is suppressed for them.
        /// </summary>
        public static void RegisterMvcControllers(this Container container, params Assembly[] assemblies)
        {
            if (container == null) throw new ArgumentNullException(nameof(container));

            foreach (Type type in GetControllerTypesToRegister(assemblies))
            {
                Registration registration = Lifestyle.Transient.CreateRegistration(type, container);
                registration.SuppressDiagnosticWarning(DiagnosticType.DisposableTransientComponent,
                    "ASP.NET MVC disposes the controller when the request ends.");
                container.AddRegistration(type, registration);
            }
        }

        /// <summary>The public, concrete, non-generic IController types whose name ends in "Controller".</summary>
        public static Type[] GetControllerTypesToRegister(params Assembly[] assemblies)
        {
            return (assemblies ?? new Assembly[0])
                .SelectMany(GetLoadableTypes)
                .Where(t => t.IsPublic && !t.IsAbstract && !t.IsGenericTypeDefinition
                    && typeof(IController).IsAssignableFrom(t)
                    && t.Name.EndsWith("Controller", StringComparison.OrdinalIgnoreCase))
                .ToArray();
        }

        /// <summary>
        /// Replaces MVC's attribute filter provider with one that lets the container initialize each filter
        /// attribute it hands out.
        /// </summary>
        public static void RegisterMvcIntegratedFilterProvider(this Container container)
        {
            if (container == null) throw new ArgumentNullException(nameof(container));

            foreach (var provider in FilterProviders.Providers.OfType<FilterAttributeFilterProvider>().ToList())
                FilterProviders.Providers.Remove(provider);

            FilterProviders.Providers.Add(new SimpleInjectorFilterAttributeFilterProvider(container));
        }

        private static IEnumerable<Type> GetLoadableTypes(Assembly assembly)
        {
            try
            {
                return assembly.GetTypes();
            }
            catch (ReflectionTypeLoadException e)
            {
                return e.Types.Where(t => t != null);
            }
        }
    }

    /// <summary>Attribute filter provider whose filter instances are initialized by the container.</summary>
    public class SimpleInjectorFilterAttributeFilterProvider : FilterAttributeFilterProvider
    {
        private readonly Container container;

        public SimpleInjectorFilterAttributeFilterProvider(Container container) : base(false)
        {
            this.container = container;
        }

        public override IEnumerable<Filter> GetFilters(ControllerContext controllerContext, ActionDescriptor actionDescriptor)
        {
            var filters = base.GetFilters(controllerContext, actionDescriptor).ToArray();
            foreach (var filter in filters)
            {
                InstanceProducer producer = container.GetRegistration(filter.Instance.GetType(), false);
                if (producer != null)
                    producer.Registration.InitializeInstance(filter.Instance);
            }
            return filters;
        }
    }

    /// <summary>MVC dependency resolver over a SimpleInjector container.</summary>
    public class SimpleInjectorDependencyResolver : IDependencyResolver
    {
        public SimpleInjectorDependencyResolver(Container container)
        {
            Container = container ?? throw new ArgumentNullException(nameof(container));
        }

        public Container Container { get; private set; }

        /// <summary>Returns the registered (or concrete, resolvable) service, else null so that MVC falls back.</summary>
        public object GetService(Type serviceType)
        {
            return ((IServiceProvider)Container).GetService(serviceType);
        }

        /// <summary>Returns the registered collection of the service, else an empty list.</summary>
        public IEnumerable<object> GetServices(Type serviceType)
        {
            Type collectionType = typeof(IEnumerable<>).MakeGenericType(serviceType);
            var services = (IEnumerable<object>)((IServiceProvider)Container).GetService(collectionType);
            return services ?? Enumerable.Empty<object>();
        }
    }
}
