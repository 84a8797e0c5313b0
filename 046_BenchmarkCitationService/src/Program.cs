using System.Configuration.Install;
using System.ServiceProcess;

namespace BenchmarkCitationService
{
    /// <summary>
    /// Process entry point, which hosts a single citation service.
    /// </summary>
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        static void Main()
        {
            ServiceBase[] ServicesToRun;
            ServicesToRun = new ServiceBase[]
			{
				new CitationService()
			};

            // Blocks until the service control manager stops every service in the array.
            ServiceBase.Run(ServicesToRun);
        }
    }
}
