// Stand-in for CrystalDecisions.CrystalReports.Engine.ReportDocument (SAP Crystal Reports), written from its callers in
// 010 FENRIZA.Court.Business and 052 RenreTia.Business. A .rpt layout cannot be read without the Crystal engine, so the
// stand-in lays out the report's data plainly: the title, the formula fields that have text, then one block per data
// row ("Column: value"), then each subreport the same way. PDF goes through PDFsharp (ReportWriter).
using System;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.IO;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
        private readonly ReportDocument _parent;
        private string _fileName;
        private bool _loaded;
        private DataTable _source;
        private DataTable _data;
        private int _eventLogLevel = -1;
        private Subreports _subreports;

        public ReportDocument()
        {
            ReportOptions = new ReportOptions();
            DataDefinition = new DataDefinition();
        }

        /// <summary>A subreport: part of its parent report, loaded with it.</summary>
        internal ReportDocument(ReportDocument parent, string name) : this()
        {
            _parent = parent;
            Name = name;
            _loaded = true;
        }

        /// <summary>The report's name: its file name without the extension, or the subreport's name.</summary>
        internal string Name { get; private set; }

        internal DataTable Data { get { return _data; } }

        internal bool HasSubreports { get { return _subreports != null && _subreports.Count > 0; } }

        public ReportOptions ReportOptions { get; private set; }

        public DataDefinition DataDefinition { get; private set; }

        /// <summary>The subreports of this report, by name.</summary>
        public Subreports Subreports
        {
            get { return _subreports ?? (_subreports = new Subreports(this)); }
        }

        /// <summary>
        /// Writes the engine's events (load, data, export, print) to System.Diagnostics.Trace up to the given level:
        /// 0 error, 1 warning, 2 information (the default), 3 debug.
        /// </summary>
        public void EnableEventLog(int level = 2)
        {
            _eventLogLevel = level;
        }

        public void Load(string filename)
        {
            Load(filename, OpenReportMethod.OpenReportByDefault);
        }

        /// <summary>
        /// Opens the report file. A missing file fails as "Load report failed". Loading again drops the data and
        /// subreports of the report loaded before.
        /// </summary>
        public void Load(string filename, OpenReportMethod openMethod)
        {
            if (string.IsNullOrEmpty(filename) || !File.Exists(filename))
            {
                Log(0, "Load report failed: " + filename);
                throw new FileNotFoundException("Load report failed.", filename);
            }
            Close();
            _fileName = filename;
            Name = Path.GetFileNameWithoutExtension(filename);
            _loaded = true;
            Log(2, "Loaded " + filename + " (" + openMethod + ")");
        }

        /// <summary>Gives the report the rows it shows (a copy is kept, so the caller may dispose its table).</summary>
        public void SetDataSource(DataTable dataTable)
        {
            CheckLoaded();
            if (dataTable == null) throw new ArgumentNullException("dataTable");
            _source = dataTable;
            _data = dataTable.Copy();
            Log(3, "Data source of " + Name + ": " + _data.Rows.Count + " rows");
        }

        /// <summary>Reads the rows again from the table given to SetDataSource.</summary>
        public void Refresh()
        {
            CheckLoaded();
            if (_source != null)
                _data = _source.Copy();
            Log(3, "Refreshed " + Name);
        }

        /// <summary>The subreport of that name (the same object Subreports gives).</summary>
        public ReportDocument OpenSubreport(string subreportName)
        {
            CheckLoaded();
            return Subreports[subreportName];
        }

        /// <summary>The report with its data, as PDF (PortableDocFormat) or HTML (HTML32, HTML40).</summary>
        public Stream ExportToStream(ExportFormatType formatType)
        {
            CheckLoaded();
            Stream result;
            switch (formatType)
            {
                case ExportFormatType.PortableDocFormat:
                    result = ReportWriter.ToPdf(this);
                    break;
                case ExportFormatType.HTML32:
                case ExportFormatType.HTML40:
                    result = ReportWriter.ToHtml(this);
                    break;
                default:
                    throw new NotSupportedException("The Crystal Reports stand-in exports PDF and HTML only, not " + formatType + ".");
            }
            Log(2, "Exported " + Name + " as " + formatType);
            return result;
        }

        /// <summary>Prints the report on the default printer: nCopies copies, pages startPageN to endPageN (0, 0 = all).</summary>
        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            CheckLoaded();
            ReportWriter.Print(this, nCopies, collated, startPageN, endPageN);
            Log(2, "Printed " + Name);
        }

        /// <summary>Closes the report: its data and subreports are dropped and it must be loaded again.</summary>
        public void Close()
        {
            if (_parent != null) return;
            _loaded = false;
            _fileName = null;
            _source = null;
            _data = null;
            if (_subreports != null) _subreports.Clear();
            DataDefinition = new DataDefinition();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }

        private void CheckLoaded()
        {
            if (!_loaded)
                throw new InvalidOperationException("The report has not been loaded.");
        }

        private void Log(int level, string message)
        {
            ReportDocument root = this;
            while (root._parent != null) root = root._parent;
            if (root._eventLogLevel >= level)
                Trace.WriteLine("Crystal Reports: " + message);
        }
    }

    /// <summary>Save and preview options of a report.</summary>
    public class ReportOptions
    {
        public bool EnableSaveDataWithReport { get; set; } = true;
        public bool EnableSavePreviewPicture { get; set; } = true;
        public bool EnableSaveSummariesWithReport { get; set; } = true;
        public bool EnableUseDummyData { get; set; }
    }
}
