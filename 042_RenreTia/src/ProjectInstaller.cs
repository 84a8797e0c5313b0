/*
 * Installer that installation tools find through RunInstaller(true). The constructor calls
 * InitializeComponent, which sets up a LocalSystem process installer and an automatic-start
 * service installer and adds both to Installers.
 */
using System.Configuration.Install;
using System.ComponentModel;
using System.ServiceProcess;

namespace RenreTia
{
    [RunInstaller(true)]
    public partial class ProjectInstaller : Installer
    {
        private IContainer components = null;
#pragma warning disable 1591
        internal ServiceProcessInstaller serviceProcessInstaller1;
        internal ServiceInstaller svcInstaller;
#pragma warning restore 1591

        public ProjectInstaller()
        {
            // This must run in the constructor so that both installers are in Installers before
            // installation starts.
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
