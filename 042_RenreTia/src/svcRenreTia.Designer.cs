#pragma warning disable 1591
namespace RenreTia
{
    using System.Timers;
    using System.ComponentModel;

    partial class svcRenreTia
    {
        private Timer _timer;

        public void Test()
        {
            info.ConnectionString = "Data Source=db-server.example\\sqlinstance;Initial Catalog=QA_CourtDev;User ID=dbuser;Password=<password>;Connect Timeout=180;Max Pool Size=10000;Min pool Size=25;";
            info.SettingsGroup = "BAY";
            RenreTia.Business.Auction test = new RenreTia.Business.Auction(info, "RenreTia");
            test.Test();
        }

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            ServiceName = "Service1";
        }
        #endregion

    }
}
#pragma warning restore 1591
