/*
 * Describes the result of running a case list: a DataSet of rows with its name, plus the query,
 * actions, grouping fields and tab flags that accompany it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Runtime.Serialization;

namespace Benchmark.Core {
    [DataContract, Serializable]
    public class CaseListResult {
        /// <summary>
        /// Tabs starts as an empty set of flags, so AnyTabs can be read without a null check until
        /// someone assigns null.
        /// </summary>
        public CaseListResult() {
            Tabs = new CaseListTabs();
        }

        /// <summary>
        /// Without DataMember, this property and the other unmarked ones are skipped by
        /// data-contract serialization; only Items and ListName travel.
        /// </summary>
        public int QueryId { get; set; }
        public QueryListActions QueryListActions { get; set; }
        public List<CaseListGroupBy> GroupBy { get; set; }

        [DataMember]
        public DataSet Items { get; set; }

        [DataMember]
        public string ListName { get; set; }

        public CaseListTabs Tabs { get; set; }
    }

    [DataContract, Serializable]
    public class CaseListGroupBy {
        public string FieldName { get; set; }
    }

    [DataContract, Serializable]
    public class CaseListTabs {
        public bool CaseSummary { get; set; }
        public bool ImageViewer { get; set; }
        public bool DocumentTemplate { get; set; }

        /// <summary>
        /// True when at least one tab flag is set.
        /// </summary>
        public bool AnyTabs {
            get { return CaseSummary || ImageViewer || DocumentTemplate; }
        }
    }
}
