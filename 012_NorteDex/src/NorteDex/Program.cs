using System.ServiceProcess;

namespace NorteDex
{
	internal static class Program
	{
		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		static void Main()
		{
			// The constructor runs before ServiceBase.Run. The TLS and event-log settings
			// therefore take effect before OnStart is called.
			CitationService CitationSv = new CitationService();
			System.ServiceProcess.ServiceBase[] ServicesToRun = new System.ServiceProcess.ServiceBase[]
			{
				CitationSv
			};
			ServiceBase.Run(ServicesToRun);
		}
	}
}
