/*
 * Runs as a Windows service that repeatedly pulls citations from a configurable number of data
 * services and hands them to a CitationImport. The constructor reads an event-log flag from the
 * command line. OnStart takes service name, mode, setting group and interval from its arguments or
 * the command line, initialises the settings singleton, and starts the timer. Each tick stops the
 * timer, runs CheckCitations, then restarts it. Test performs one import directly, with fixed
 * arguments and no timer.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Linq;
using System.ServiceProcess;
using System.Net;
using CitationDataReader;

namespace BenchmarkCitationService
{
    public class CitationService : ServiceBase
    {
        #region Properties

        private System.ComponentModel.IContainer components;
        private System.Diagnostics.EventLog eventLog1;
        /// <summary>
        /// The interval is set only in OnStart. It is in milliseconds, because it is assigned
        /// directly to Timer.Interval.
        /// </summary>
        System.Timers.Timer tmr = new System.Timers.Timer();
        bool _useEventLog = false;
        string _serviceName = string.Empty;
        string _mode = "Test";
        string _settingGroup = string.Empty;
        private const string _serviceKey = "Benchmark Citation Service";

        #endregion

        #region Constructor

        public CitationService()
        {
            InitializeComponent();
            // Sets the protocol for outgoing secure connections to TLS 1.2 for the whole process,
            // before any data service is contacted.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
            tmr.Elapsed += new System.Timers.ElapsedEventHandler(tmr_Tick);

            try
            {
                string[] arr = Environment.GetCommandLineArgs();
                // Only a sixth command-line entry, index 5 after the executable path, controls
                // logging. Any value other than "0" turns it on. If the event source cannot be
                // checked or created, the catch leaves logging off.
                if (arr.Length >= 6)
                {
                    if (arr[5] != "0") _useEventLog = true;
                    if (_useEventLog)
                    {
                        if (!EventLog.SourceExists(_serviceKey)) 
                        {
                            EventLog.CreateEventSource(_serviceKey, "Application");
                        }
                    }
                }
            }
            catch { _useEventLog = false; }
        }

        #endregion


        #region Service Control

        protected override void OnStart(string[] args)
        {
            string[] arr = Environment.GetCommandLineArgs();
            WriteToLog("BenchmarkCitationService Starting Args =" + string.Join("|", arr), false);

            // When the service manager passes no arguments, the four values are copied from
            // command-line entries 1 to 4. Entry 0 is the executable path and is skipped.
            if(args.Length == 0 && arr.Length >=5)
            {
                args = new string[4];
                Array.Copy(arr, 1, args, 0, 4);
            }
            _serviceName = args[0];
            _mode = args[1];
            // The settings singleton must be initialised here, before the timer starts, because
            // CheckCitations reads daoCount from it.
            CitationServiceSettingSingleton.Init(args, new QuaroToServicesSettingRepository(_serviceName, _mode, _serviceKey));
            _settingGroup = args[2];
            int intv = 10000;


            // If parsing fails, TryParse sets intv to 0. For example, "abc" gives 0, which the
            // next line turns into the 10000 ms default.
            Int32.TryParse(args[3] ?? "", out intv);
            if (intv <= 0) intv = 10000;
            tmr.Interval = intv; 
            tmr.Enabled = true;
            tmr.Start();
        }

        protected override void OnStop()
        {
            WriteToLog("Benchmark Citation Service Stopped",false);
        }
        #endregion


        public void Test()
        {
            // Test needs no timer, so the interval value "10" is never parsed. The import runs
            // once, synchronously, on the caller's thread.
            string[] args = new string[4] { "Citation Service", "Test", "CLAY", "10" };
            _serviceName = args[0];
            _mode = args[1];
            _settingGroup = args[2];
            CitationServiceSettingSingleton.Init(args, new QuaroToServicesSettingRepository(_serviceName, _mode, _serviceKey));
            CheckCitations();
        }
 
        #region Private Methods
        /// <summary>
        /// Writes nothing unless the constructor enabled logging. The exception flag does not
        /// change the entry.
        /// </summary>
        void WriteToLog(string message, bool exception)
        {
            if (!_useEventLog)
                return;
            eventLog1.Source = _serviceKey;
            eventLog1.Log = "Application";
            eventLog1.WriteEntry(message);
        }

        /// <summary>
        /// Used by the timer
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tmr_Tick(object sender, EventArgs e)
        {
           
            try
            {
                // The timer is disabled while the import runs so no new tick is scheduled until it
                // finishes. The finally block turns it back on even after an exception.
                tmr.Enabled = false;
                WriteToLog("BenchmarkCitationService CheckCitations", false);
                CheckCitations();
            }
            catch(Exception ex)
            {
                WriteToLog("BenchmarkCitationService tmr_Tick Exception: " + ex.ToString(), true);
            }
            finally
            {
                tmr.Enabled = true;
            }
        }

        private void CheckCitations()
        {
            try
            {
                using (CitationImport import = new CitationImport())
                {
                    try
                    {
                        // A missing or unparseable daoCount leaves daoCount at 0, so the loop does
                        // nothing. A value of 2 processes DAO "1", then DAO "2".
                        string daoCountStr = CitationServiceSettingSingleton.GetInstance().GetServiceSetting("daoCount");
                        int daoCount = 0;
                        Int32.TryParse(daoCountStr, out daoCount);
                        for (int daoID = 1; daoID <= daoCount; daoID++) //Run Each DAO
                        {
                            string daoPrefix = daoID.ToString();
                            import.DAOPrefix = daoPrefix;
                            CitationDataService citationService = BLServiceFactory.GetCitationDataService(daoID.ToString());
                            //Data Service may contain multiple data access objects. (DAO)
                            import.WriteLog("[SERVICE] Citation Service Obtained Data Service " + daoID.ToString(), "", "", CitationDataReader.CitationImport.ActionResultType.Success);
                            // Each DAO's citations are imported before the next DAO is fetched. An
                            // exception jumps to the catch below, which skips the remaining DAOs
                            // for this run.
                            List<RalvaTor.CitationEntity> citations = citationService.GetCitations();
                            import.WriteLog("[SERVICE] Citation Service Received Citations (Count=" + citations.Count.ToString() + ")", "", "", CitationDataReader.CitationImport.ActionResultType.Success);
                            import.ImportCitations(citations);
                            import.WriteLog("[SERVICE] Citation Service Finished Import", "", "", CitationDataReader.CitationImport.ActionResultType.Success);
                        }



                    }
                    catch (Exception ex)
                    {
                        // The failure is recorded twice: in the event log, if enabled, and in the
                        // import's own log with error details.
                        WriteToLog("Citation Service Exception" + ex.ToString(), true);
                        import.WriteLog("[SERVICE] Citation Service Exception" , ex.ToString(), ex.Message, CitationDataReader.CitationImport.ActionResultType.Error);
                    }
                }
            }
            catch (Exception ex)
            {
                // This outer handler catches failures in creating or disposing the CitationImport,
                // where the import's log is not available.
                WriteToLog("CheckCitations Error: " + ex.ToString(), true);
            }
        }
        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// Sets ServiceName from the service key, which is also used as the event log source name.
        /// </summary>
        void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            this.ServiceName = _serviceKey;
            this.eventLog1 = new System.Diagnostics.EventLog();
            ((System.ComponentModel.ISupportInitialize)(this.eventLog1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.eventLog1)).EndInit();

        }
    }
}
