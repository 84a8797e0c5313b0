// Stand-in for Glimpse.SimpleInjector.SimpleInjectorTab (Glimpse plug-in, not served). There is no Glimpse here to
// show a container tab in, so configuring it comes down to verifying the container.
using SimpleInjector;

namespace Glimpse.SimpleInjector
{
    public static class SimpleInjectorTab
    {
        /// <summary>
        /// Verifies every registration of the container (SimpleInjector throws on a broken one), as the container's
        /// own Verify would.
        /// </summary>
        public static void ConfigureGlimpseAndVerifyContainer(Container container)
        {
            container.Verify();
        }
    }
}
