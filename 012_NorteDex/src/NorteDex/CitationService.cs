/*
 * Runs as a Windows service that, on a repeating timer, pulls citation, jail, bond and payment
 * records from configured data sources and hands them to import, export and payment-processing
 * classes. OnStart reads the service name, mode, setting group and tick interval from its
 * arguments, primes four setting singletons and then starts the timer. Each tick runs the steps in
 * a fixed order, and each step reads "daoCount" from its singleton and asks BLServiceFactory for
 * one data service per numeric prefix. The singletons must be initialised before the first tick,
 * because every step reads them. Progress and errors go to the Windows event log only when the
 * sixth command-line entry enables it.
 */
using System;
using System.Configuration;
using System.Diagnostics;
using System.ServiceProcess;
using BMJailInterface;
using System.Timers;
using RalvaTor;
using CitationDataReader;

namespace NorteDex
{
	public class CitationService : ServiceBase
	{
		/// <summary>
		/// Passed as the third argument to every settings repository built in OnStart and Test.
		/// </summary>
		private const string _serviceKey = "Benchmark Services";
		private System.Diagnostics.EventLog eventLog1;
		/// <summary>
		/// A System.Timers.Timer raises Elapsed on a pool thread, so tmr_Tick switches it off while
		/// a pass runs.
		/// </summary>
		private System.Timers.Timer tmr = new System.Timers.Timer();
		private string _serviceName = string.Empty;
		/// <summary>
		/// Holds "Test" only until OnStart or Test replaces it from the arguments.
		/// </summary>
		private string _mode = "Test";
		private string _settingGroup = string.Empty;
		private bool _useEventLog = false;
		private System.ComponentModel.IContainer components = null;

		public CitationService()
		{
			InitializeComponent();
			bool usingTLS12 = false;
			// Only a value that parses as true switches on TLS 1.2. A blank, missing or unparsable
			// value leaves the process's default protocols in place.
			string tls12value = System.Configuration.ConfigurationManager.AppSettings["TLS_1.2"];
			if (!String.IsNullOrWhiteSpace(tls12value))
				bool.TryParse(tls12value, out usingTLS12);
			if (usingTLS12)
				System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
			tmr.Elapsed += new ElapsedEventHandler(this.tmr_Tick);
			try {
				string[] args = Environment.GetCommandLineArgs();
				// GetCommandLineArgs puts the executable path at index 0, so args[5] is the fifth
				// argument after it. Any value other than "0" turns logging on.
				if (args.Length >= 6) {
					if (args[5] != "0") {
						_useEventLog = true;
						// Creating an event source normally needs administrative rights. If this
						// or SourceExists throws, the catch leaves logging off for the life of the
						// service.
						if (!EventLog.SourceExists("FENRIZA Citation Service"))
							EventLog.CreateEventSource("FENRIZA Citation Service", "Application");
					}
				}
			} catch { _useEventLog = false; };
		}

		protected override void OnStart(string[] args)
		{
			string[] cArgs = Environment.GetCommandLineArgs();
			WriteToLog("NorteDex Starting Args =" + String.Join("|",cArgs),false);
			// When the service manager passes no start parameters, the four values are taken from
			// the process command line instead. For example, "exe Citation Service Test BAY 5000"
			// copies entries 1 to 4.
			if (args.Length == 0 && cArgs.Length >= 5)
			{
				args = new string[4];
				Array.Copy(cArgs, 1, args, 0, 4);
			}

			// now continue
			_serviceName = args[0];
			_mode = args[1];
			// Each area gets its own repository keyed by a fixed service name. Only the citation
			// settings use the service name from the arguments.
			CitationDataReader.CitationServiceSettingSingleton.Init(args, new CitationDataReader.QuaroToServicesSettingRepository(_serviceName, _mode, _serviceKey));
			CitationDataReader.JailServiceSettingSingleton.Init(args, new CitationDataReader.QuaroToServicesSettingRepository("Jail Service", _mode, _serviceKey));
			CitationDataReader.BondServiceSettingSingleton.Init(args, new CitationDataReader.QuaroToServicesSettingRepository("Bond Service", _mode, _serviceKey));
			CitationDataReader.ProcessPaymentsSettingSingleton.Init(args, new CitationDataReader.QuaroToServicesSettingRepository("Payment Service", _mode, _serviceKey));
			_settingGroup = args[2];
			// interval
			int interval = 10000;
			string timeAsString = args[3] ?? "";
			// A failed parse sets interval to 0, which the check below turns back into 10000 ms.
			// For example, "abc" gives 10000, and "5000" gives 5000.
			int.TryParse(timeAsString, out interval);
			if(interval <= 0)
			{
				interval = 10000;  // 1 second = 1000 milliseconds
			}
			tmr.Interval = interval;
			// The timer starts only after all four singletons are initialised, so the first tick
			// can read its settings.
			tmr.Enabled = true;
			tmr.Start();
		}

		protected override void OnStop()
		{
			WriteToLog("NorteDex Stopped", false);
		}

		/// <summary>
		/// this is a debug method only 
		/// </summary>
		public void Test()
		{
			// Supplies the four values OnStart would normally get: service name, mode, setting
			// group and interval.
			string[] args = { "Citation Service", "Test", "BAY", "10" };
			_serviceName = args[0];
			_mode = args[1];
			_settingGroup = args[2];
			// Only the citation and payment singletons are initialised here, so only
			// CheckCitations and ProcessPayments can run from this method.
			CitationDataReader.CitationServiceSettingSingleton.Init(args, new CitationDataReader.QuaroToServicesSettingRepository(_serviceName, _mode, _serviceKey));
			CheckCitations();

			CitationDataReader.ProcessPaymentsSettingSingleton.Init(args, new CitationDataReader.QuaroToServicesSettingRepository("Payment Service", _mode, _serviceKey));
			ProcessPayments();
		}

		private void WriteToLog(string message, bool exception)
		{
			// With logging off, every message is dropped, including exceptions from the steps.
			if (!_useEventLog)
				return;
			// Source and Log are set on every write. eventLog1 must already exist, which
			// InitializeComponent guarantees from the constructor.
			eventLog1.Source = "FENRIZA Citation Service";
			eventLog1.Log = "Application";
			eventLog1.WriteEntry(message);
		}
		private void tmr_Tick(object sender, EventArgs e)
		{

			try {
				// Disabling first stops a new Elapsed firing on another thread while this pass is
				// still running, for example when a pass takes longer than the interval.
				tmr.Enabled = false;
				WriteToLog("NorteDex CheckCitations",false);
				// Each step catches and logs its own errors, so a failure in one step does not
				// stop the later ones.
				CheckCitations();
				WriteToLog("NorteDex CheckJail",false);
				CheckJail();
				WriteToLog("NorteDex ExportJail",false); 
				ExportJail();

				WriteToLog("NorteDex CheckBonds",false);
				CheckBonds();
				WriteToLog("NorteDex ExportBonds",false); 
				ExportBonds();

				WriteToLog("NorteDex ProcessPayments",false);
				ProcessPayments();
			}
			catch (System.Exception ex)
			{
				WriteToLog("NorteDex tmr_Tick Exception: " + ex.ToString(),true);
			}
			finally
			{
				// Re-enabling in finally restarts the interval count, so the next pass begins one
				// full interval after this one ends.
				tmr.Enabled = true;
			}

		}

		private void Test1()
		{
			try
			{
				//start
				using (CitationDataReader.CitationImport citationImport = new CitationDataReader.CitationImport())
				{
					try
					{
						CitationDataReader.CitationDataService dataService = null;
						// obtain the data reader
						string daoCountString = CitationDataReader.CitationServiceSettingSingleton.GetInstance().GetServiceSetting("daoCount");
						int daoCount = 0;
						int.TryParse(daoCountString, out daoCount);
						for (int counter = 1; counter <= daoCount; counter++)
						{
							citationImport.DAOPrefix = counter.ToString();
							if (counter == 2)
							{
								dataService = CitationDataReader.BLServiceFactory.GetCitationDataService(counter.ToString());
								citationImport.WriteLog("[SERVICE] Citation Service Obtained Data Service " + counter.ToString(), "", "", CitationDataReader.CitationImport.ActionResultType.info);

								System.Collections.Generic.List<RalvaTor.CitationEntity> citations = dataService.GetCitations();
								citationImport.WriteLog("[SERVICE] Citation Service Received Citations (Count=" + citations.Count.ToString() + ")", "", "", CitationDataReader.CitationImport.ActionResultType.info);

								citationImport.ImportCitations(citations);
								citationImport.WriteLog("[SERVICE] Citation Service Finished Import", "", "", CitationDataReader.CitationImport.ActionResultType.info);
							}
						}
					}
					catch (System.Exception ex)
					{
						this.WriteToLog("Citation Service Exception" + ex.ToString(),true);
						citationImport.WriteLog("[SERVICE] Citation Service Exception", ex.ToString(), ex.Message, CitationDataReader.CitationImport.ActionResultType.error);
					}
				}
			}
			catch (System.Exception ex)
			{
				this.WriteToLog("CheckCitations Error: " + ex.ToString(),true);
			}
			finally
			{
			
			}
		}

		private void CheckCitations()
		{
			try
			{
				//start
				using (CitationDataReader.CitationImport citationImport = new CitationDataReader.CitationImport())
				{
					try
					{
						CitationDataReader.CitationDataService dataService = null;
						// obtain the data reader
						string daoCountString = CitationDataReader.CitationServiceSettingSingleton.GetInstance().GetServiceSetting("daoCount");
						int daoCount = 0;
						int.TryParse(daoCountString, out daoCount);
						// Prefixes run from "1" to daoCount. With daoCount 2, sources "1" and "2"
						// are read, and the factory looks up the settings "1_dao" and "2_dao".
						for (int counter = 1; counter <= daoCount; counter++)
						{
							// The prefix is set on the importer before the source is read, so the
							// import and its log lines are tied to that source.
							citationImport.DAOPrefix = counter.ToString();
							dataService = CitationDataReader.BLServiceFactory.GetCitationDataService(counter.ToString());
							citationImport.WriteLog("[SERVICE] Citation Service Obtained Data Service " + counter.ToString(), "", "", CitationDataReader.CitationImport.ActionResultType.info);

							System.Collections.Generic.List<RalvaTor.CitationEntity> citations = dataService.GetCitations();
							citationImport.WriteLog("[SERVICE] Citation Service Received Citations (Count=" + citations.Count.ToString() + ")", "", "", CitationDataReader.CitationImport.ActionResultType.info);

							// An exception from any source leaves this loop through the catch
							// below, so the remaining prefixes wait until the next tick.
							citationImport.ImportCitations(citations);
							citationImport.WriteLog("[SERVICE] Citation Service Finished Import", "", "", CitationDataReader.CitationImport.ActionResultType.info);
						}
					}
					catch (System.Exception ex)
					{
						this.WriteToLog("Citation Service Exception" + ex.ToString(),true);
						citationImport.WriteLog("[SERVICE] Citation Service Exception", ex.ToString(), ex.Message, CitationDataReader.CitationImport.ActionResultType.error);
					}
				}
			}
			catch (System.Exception ex)
			{
				this.WriteToLog("CheckCitations Error: " + ex.ToString(),true);
			}
			finally
			{
			
			}
		}

		private void CheckJail()
		{
			try
			{
				//start
				using (CitationDataReader.JailImport jailImport = new CitationDataReader.JailImport())
				{
					try
					{
						CitationDataReader.JailDataService dataService = null;
						// obtain the data reader
						string daoCountString = CitationDataReader.JailServiceSettingSingleton.GetInstance().GetServiceSetting("daoCount");
						int daoCount = 0;
						int.TryParse(daoCountString, out daoCount);
						// Works like the citation loop, but the prefix is passed only to the
						// factory and not set on the importer.
						for (int counter = 1; counter <= daoCount; counter++)
						{  
							dataService = CitationDataReader.BLServiceFactory.GetJailDataService(counter.ToString());
							jailImport.WriteLog("[SERVICE] CheckJail Obtained Data Service " + counter.ToString(), "", "", CitationDataReader.JailImport.ActionResultType.info);

							System.Collections.Generic.List<SydeRen.BookingDTO> jailBookings = dataService.GetJailRecords();
							jailImport.WriteLog("[SERVICE] CheckJail Received Records (Count=" + jailBookings.Count.ToString() + ")", "", "", CitationDataReader.JailImport.ActionResultType.info);

							jailImport.ImportJailData(jailBookings);
							jailImport.WriteLog("[SERVICE] CheckJail Finished Import", "", "", CitationDataReader.JailImport.ActionResultType.info);
						}
					}
					catch (System.Exception ex)
					{
						this.WriteToLog("CheckJail Exception: " + ex.ToString(),true);
						jailImport.WriteLog("[SERVICE] CheckJail Exception", ex.ToString(), ex.Message, CitationDataReader.JailImport.ActionResultType.error);
					}
				}
			}
			catch (System.Exception ex)
			{
				this.WriteToLog("CheckJail Error: " + ex.ToString(),true);
			}
			finally
			{
			
			}
		}


		private void ExportJail()
		{
			try
			{
				//start
				using (CitationDataReader.JailExport jailExporter = new CitationDataReader.JailExport())
				{
					try
					{
						// Runs after CheckJail in each tick, so it works on whatever that pass has
						// just imported.
						jailExporter.ExportRecords();
					}
					catch (System.Exception ex)
					{
						this.WriteToLog("ExportJail Exception: " + ex.ToString(),true);
						jailExporter.WriteLog("[SERVICE] jailExporter Exception", ex.ToString(), ex.Message, CitationDataReader.JailExport.ActionResultType.error);
					}
				}
			}
			catch (System.Exception ex)
			{
				this.WriteToLog("ExportJail Error: " + ex.ToString(),true);
			}
			finally
			{
			
			}
		}


		private void CheckBonds()
		{
			try
			{
				//start
				using (CitationDataReader.BondImport bondImport = new CitationDataReader.BondImport())
				{
					try
					{
						CitationDataReader.BondDataService dataService = null;
						// obtain the data reader
						string daoCountString = CitationDataReader.BondServiceSettingSingleton.GetInstance().GetServiceSetting("daoCount");
						int daoCount = 0;
						int.TryParse(daoCountString, out daoCount);
						for (int counter = 1; counter <= daoCount; counter++)
						{
							// The factory reads "<prefix>_dao" from the bond settings, so each
							// numbered source can use a different data access type.
							dataService = CitationDataReader.BLServiceFactory.GetBondDataService(counter.ToString());
							bondImport.WriteLog("[SERVICE] CheckBonds Obtained Data Service " + counter.ToString(), "", "", CitationDataReader.BondImport.ActionResultType.info);
							System.Collections.Generic.List<SydeRen.BondEntity> bonds = dataService.GetBondRecords();
							bondImport.WriteLog("[SERVICE] CheckBonds Received Records (Count=" + bonds.Count.ToString() + ")", "", "", CitationDataReader.BondImport.ActionResultType.info);

							bondImport.ImportBondData(bonds);
							bondImport.WriteLog("[SERVICE] CheckBonds Finished Import", "", "", CitationDataReader.BondImport.ActionResultType.info);
						}
					}
					catch (System.Exception ex)
					{
						this.WriteToLog("CheckBonds Exception: " + ex.ToString(),true);
						bondImport.WriteLog("[SERVICE] CheckBonds Exception", ex.ToString(), ex.Message, CitationDataReader.BondImport.ActionResultType.error);

					}
				}
			}
			catch (System.Exception ex)
			{
				this.WriteToLog("CheckBonds Error: " + ex.ToString(),true);
			}
			finally
			{
			
			}
		}


		private void ExportBonds()
		{
			try
			{
				//start
				using (CitationDataReader.BondExport exporter = new CitationDataReader.BondExport())
				{
					try
					{
						// Runs after CheckBonds in each tick, so it works on whatever that pass
						// has just imported.
						exporter.ExportRecords();
					}
					catch (System.Exception ex)
					{
						this.WriteToLog("ExportBonds Exception: " + ex.ToString(),true);
						exporter.WriteLog("[SERVICE] BondExport Exception", ex.ToString(), ex.Message, CitationDataReader.BondExport.ActionResultType.error);

					}
				}
			}
			catch (System.Exception ex)
			{
				this.WriteToLog("ExportBonds Error: " + ex.ToString(),true);
			}
			finally
			{
			
			}
		}


		private void ProcessPayments() {
			try {
				using (CitationDataReader.ProcessPayments paymentsProcessor = new CitationDataReader.ProcessPayments()) {
					try {
						CitationDataReader.PaymentDataServiceWithLoggingDelegate dataService = null;
						// obtain the data reader
						string daoCountString = CitationDataReader.ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting("daoCount");
						int daoCount = 0;
						int.TryParse(daoCountString, out daoCount);
						for (int counter = 1; counter <= daoCount; counter++) {
							// The processor's WriteLog is handed to the data access object as its
							// log delegate, so messages from the data source end up in the same
							// log as this loop's messages.
							dataService = CitationDataReader.BLServiceFactory.GetPaymentDataServiceWithLoggingDelegate(counter.ToString(), paymentsProcessor.WriteLog);
							paymentsProcessor.WriteLog("[SERVICE] ProcessPayments Obtained Data Service " + counter.ToString(), "", "", CitationDataReader.ProcessPayments.ActionResultType.info);
							System.Collections.Generic.List<SydeRen.PaymentDTO> payments = dataService.GetPaymentRecords();
							paymentsProcessor.WriteLog("[SERVICE] ProcessPayments Received Records (Count=" + payments.Count.ToString() + ")", "", "", CitationDataReader.ProcessPayments.ActionResultType.info);

							// The counter is passed along so the processor can tell which numbered
							// source each batch of payments came from.
							paymentsProcessor.ImportPaymentData(payments, counter);
							paymentsProcessor.WriteLog("[SERVICE] ProcessPayments Finished Import", "", "", CitationDataReader.ProcessPayments.ActionResultType.info);
						}
						// Runs once per tick after every source has been imported. An exception in
						// the loop skips it until the next tick.
						paymentsProcessor.Process();
					} catch (System.Exception ex) {
						this.WriteToLog("ProcessPayments Exception: " + ex.ToString(),true);
						paymentsProcessor.WriteLog("[SERVICE] Payments Exception", ex.ToString(), ex.Message, CitationDataReader.ProcessPayments.ActionResultType.error);
					}
				}
			} catch (System.Exception ex) {
				this.WriteToLog("ProcessPayments Error: " + ex.ToString(),true);
			}
			finally {

			}
		}


		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Called first in the constructor, so eventLog1 exists before any WriteToLog call. The
		/// ServiceName set here must match the name the installer registers.
		/// </summary>
		private void InitializeComponent()
		{
			this.eventLog1 = new System.Diagnostics.EventLog();
			((System.ComponentModel.ISupportInitialize)(this.eventLog1)).BeginInit();

			this.ServiceName = "FENRIZA Citation Service";
			((System.ComponentModel.ISupportInitialize)(this.eventLog1)).EndInit();
		}
	}
}
