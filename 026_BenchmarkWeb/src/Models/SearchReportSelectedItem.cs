/*
 * Identifies a case and party picked in a search report.
 */
using System;
using System.Runtime.Serialization;

namespace BenchmarkWeb.Models
{
  [Serializable]
  [DataContract]
  public class SearchReportSelectedItem
  {
    public int caseid { get; set; }
    public int partyid { get; set; }
  }
}
