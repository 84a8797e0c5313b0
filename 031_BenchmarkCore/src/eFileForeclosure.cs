/*
 * Holds the foreclosure details of an e-filing, such as loan, note amounts, deed of trust and
 * recording, along with its re-recordings. The constructor starts ReRecordings as an empty list,
 * so entries can be added without a null check.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract()]
    public class eFileForeclosure
    {
        public eFileForeclosure()
        {
            ReRecordings = new List<eFileReRecording>();
        }
        public string BreachStatement { get; set; }
        public string LoanType { get; set; }
        public string LoanNumber { get; set; }
        public decimal InterestRate { get; set; }
        public decimal OriginalNoteAmount { get; set; }
        public decimal UnpaidPrincipalBalance { get; set; }
        public string AttorneyFileNumber { get; set; }
        public DateTime DateOfDeedOfTrust { get; set; }
        public String ReceptionNumber { get; set; }
        public DateTime RecordingDate { get; set; }
        public List<eFileReRecording> ReRecordings { get; set; }

    }

    /// <summary>
    /// One re-recording number and date, together with an Index value.
    /// </summary>
    [Serializable]
    [DataContract()]
    public class eFileReRecording
    {
        public int Index { get; set; }
        public string ReRecordingNumber { get; set; }
        public DateTime ReRecordingDate { get; set; }
    }
}
