#pragma warning disable 1591

namespace RenreTia
{
    using System.Configuration.Install;
    using System.ServiceProcess;

    partial class ProjectInstaller
    {
        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            serviceProcessInstaller1 = new ServiceProcessInstaller();
            svcInstaller = new ServiceInstaller();

            serviceProcessInstaller1.Account = ServiceAccount.LocalSystem;
            serviceProcessInstaller1.Password = null;
            serviceProcessInstaller1.Username = null;

            svcInstaller.Description = "Exports and imports the XML files for RenreTia";
            svcInstaller.DisplayName = "Benchmark RenreTia Service";
            svcInstaller.ServiceName = "RenreTiaService";
            svcInstaller.StartType = ServiceStartMode.Automatic;

            Installers.AddRange(new Installer[] {
                serviceProcessInstaller1,
                svcInstaller});
        }

        #endregion
    }
}
#pragma warning restore 1591
