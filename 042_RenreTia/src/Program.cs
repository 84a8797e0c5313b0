/*
 * Hands one svcRenreTia instance to ServiceBase.Run, which hosts it as a Windows service.
 */
using System.ServiceProcess;

namespace RenreTia
{
  internal static class Program
  {
    static void Main()
    {
      ServiceBase[] ServicesToRun = new ServiceBase[] { new svcRenreTia() };
      ServiceBase.Run(ServicesToRun);
    }
  }
}
