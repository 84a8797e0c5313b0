// Stand-in for Glimpse.SimpleInjector.SimpleInjectorTab (Glimpse plug-in, not served). The plug-in takes the container
// before verification, adds its hooks and then verifies the configuration for itself, for a Glimpse tab that lists
// the registrations, the object graphs and the diagnostic warnings. There is no Glimpse here to show that tab in, so
// the stand-in does the checking part: it builds the object graph of every registration (a missing dependency or a
// broken registration throws, as Verify does). It creates no instances, so a registration's factory (such as one
// that reads the database) first runs when a request needs it.
using SimpleInjector;

namespace Glimpse.SimpleInjector
{
    public static class SimpleInjectorTab
    {
        /// <summary>
        /// Checks every registration of the container: each one's object graph is built, and SimpleInjector throws
        /// an ActivationException for a broken one.
        /// </summary>
        public static void ConfigureGlimpseAndVerifyContainer(Container container)
        {
            foreach (InstanceProducer producer in container.GetCurrentRegistrations())
            {
                producer.BuildExpression();
            }
        }
    }
}
