namespace NorteDex
{
	using System.ServiceProcess;
	using System.ComponentModel;
	using System.Configuration.Install;

	[RunInstaller(true)]
	public class ProjectInstaller: Installer
	{
		public ProjectInstaller()
		{
			InitializeComponent();
		}
		protected override void Dispose(bool disposing)
		{
			if (disposing && (this.components != null)) {
				this.components.Dispose();
			}

			base.Dispose(disposing);
		}
		private void InitializeComponent()
		{
			this.serviceProcessInstaller1 = new System.ServiceProcess.ServiceProcessInstaller();
			this.svcInstaller = new System.ServiceProcess.ServiceInstaller();
			
			// serviceProcessInstaller1
			this.serviceProcessInstaller1.Password = null;
			this.serviceProcessInstaller1.Username = null;

			// svcInstaller
			this.svcInstaller.Description = "Manages the importing of citations into Benchmark";
			this.svcInstaller.DisplayName = "FENRIZA Citation Service";
			this.svcInstaller.ServiceName = "FENRIZA Citation Service";
			this.svcInstaller.StartType = ServiceStartMode.Manual;

			this.Installers.AddRange(new System.Configuration.Install.Installer[] { this.serviceProcessInstaller1,
				this.svcInstaller});
		}

		private ServiceProcessInstaller serviceProcessInstaller1;
		internal ServiceInstaller svcInstaller;
		private System.ComponentModel.IContainer components = null;
	}
}
