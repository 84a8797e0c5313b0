/*
 * A Windows service that reads its settings from RenreTiaService.xml, which sits next to the
 * executing assembly, and then runs Auction.Process on a timer. OnStart deserializes a Startup
 * object and copies its values into the shared ConnectionInfo and the service-name field. It then
 * starts _timer. Each tick stops the timer, runs one Auction with that info, and starts the timer
 * again. If the XML does not match Startup, no timer is created.
 */
namespace RenreTia
{
  using System;
  using System.IO;
  using System.Reflection;
  using System.ServiceProcess;
  using System.Timers;
  using System.Diagnostics;
  using System.Xml;
  using Core;
  using System.Xml.Serialization;
  using Business;

  public partial class svcRenreTia : ServiceBase
  {



    ConnectionInfo info = new ConnectionInfo();
    private String _serviceName = string.Empty;
    private Timer tmr = new Timer();
    private String _settingGroup = string.Empty;
    private string _connectionString = string.Empty;

    public svcRenreTia()
    {
      InitializeComponent();
    }

    /// <summary>
    /// Reads the service settings from RenreTiaService.xml and starts the processing timer.
    /// </summary>
    protected override void OnStart(string[] args)
    {
      // This replaces the instance created at field initialization, so each start begins with
      // empty settings.
      info = new ConnectionInfo();


      Int32 tmrInterval;
      String dir = String.Empty;


      try
      {
        dir = Assembly.GetExecutingAssembly().Location;
        // The slice keeps the directory and its trailing backslash, so C:\svc\RenreTia.exe becomes
        // C:\svc\.
        dir = dir.Substring(0, dir.LastIndexOf(@"\") + 1);
        using (XmlReader x = XmlReader.Create(dir + "RenreTiaService.xml"))
        {
          XmlSerializer ds = new XmlSerializer(typeof(Startup));
          if (ds.CanDeserialize(x))
          {
            Startup con = ds.Deserialize(x) as Startup;
            if (con != null)
            {
              _serviceName = con.ServiceName;
              _settingGroup = con.SettingGroup;
              _connectionString = con.ConnectionString;

              info.ConnectionString = _connectionString;
              info.SettingsGroup = _settingGroup;

              // this creates the timer for the windows service
              try
              {
                // An Interval of 10 minutes gives 10 * 60 * 1000 = 600000 ms. A value of zero or
                // less makes the Timer constructor throw, and that error is wrapped below.
                tmrInterval = (con.Interval * 60) * 1000;
              }
              catch
              {
                tmrInterval = 600000;
              }

              _timer = new Timer(tmrInterval);
              _timer.Elapsed += new ElapsedEventHandler(Timer_Tick);
              _timer.Start();
            }
          }
        }
      }
      catch (Exception exp)
      {
        // Any read, deserialize or timer error is rethrown with the settings path, which makes the
        // service fail to start.
        throw new ApplicationException(dir + "RenreTiaService.xml", exp);
      }
    }

    private void Timer_Tick(object sender, ElapsedEventArgs e)
    {
      try
      {
        

        // Stopping the timer first keeps ticks from overlapping while Process runs. The finally
        // block restarts it even if Process throws.
        _timer.Stop();
        using (Auction a = new Auction(info, _serviceName))
          a.Process();
      }
      finally
      {
        _timer.Start();
      }
    }

    /// <summary>
    /// Clean up
    /// </summary>
    protected override void OnStop()
    {
    }
  }
}
