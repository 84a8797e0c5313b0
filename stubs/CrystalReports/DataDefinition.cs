// Stand-in for the report data definition classes of CrystalDecisions.CrystalReports.Engine (SAP Crystal Reports):
// the formula fields that 010 fills with text, and the subreports collection.
using System;
using System.Collections;
using System.Collections.Generic;

namespace CrystalDecisions.CrystalReports.Engine
{
    /// <summary>The fields of a report.</summary>
    public class DataDefinition
    {
        public DataDefinition()
        {
            FormulaFields = new FormulaFieldDefinitions();
        }

        /// <summary>The report's formula fields (the stand-in cannot read them out of a .rpt file, so a report
        /// loaded from a file starts with none).</summary>
        public FormulaFieldDefinitions FormulaFields { get; private set; }
    }

    public class FormulaFieldDefinitions : IEnumerable<FormulaFieldDefinition>
    {
        private readonly List<FormulaFieldDefinition> _items = new List<FormulaFieldDefinition>();

        public IEnumerator<FormulaFieldDefinition> GetEnumerator() { return _items.GetEnumerator(); }

        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>A formula field: its name and its formula text (a quoted text is shown as it stands).</summary>
    public class FormulaFieldDefinition
    {
        internal FormulaFieldDefinition(string name)
        {
            Name = name;
        }

        public string Name { get; private set; }

        public string Text { get; set; }
    }

    /// <summary>The subreports of a report, by name (for example "Charges.rpt").</summary>
    public class Subreports
    {
        private readonly ReportDocument _owner;
        private readonly Dictionary<string, ReportDocument> _items = new Dictionary<string, ReportDocument>(StringComparer.OrdinalIgnoreCase);
        private readonly List<ReportDocument> _order = new List<ReportDocument>();

        internal Subreports(ReportDocument owner)
        {
            _owner = owner;
        }

        internal int Count { get { return _order.Count; } }

        internal IList<ReportDocument> Items { get { return _order; } }

        /// <summary>The subreport of that name; the stand-in cannot list the subreports inside a .rpt, so it is made on
        /// first use and exported after the main report's rows.</summary>
        public ReportDocument this[string subreportName]
        {
            get
            {
                if (string.IsNullOrEmpty(subreportName)) throw new ArgumentNullException("subreportName");
                ReportDocument sub;
                if (!_items.TryGetValue(subreportName, out sub))
                {
                    sub = new ReportDocument(_owner, subreportName);
                    _items.Add(subreportName, sub);
                    _order.Add(sub);
                }
                return sub;
            }
        }

        internal void Clear()
        {
            _items.Clear();
            _order.Clear();
        }
    }
}
