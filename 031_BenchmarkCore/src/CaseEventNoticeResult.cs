// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
using System.Xml.Serialization;
using Glimpse.Ado.AlternateType;


namespace Benchmark.Core
{
    /// <summary>
    /// Carries no contract attributes, so it is not part of the data contract exchange; CaseEventId
    /// is a string here while EventId is an int.
    /// </summary>
    public class CaseEventNoticeResult : BaseItem<CaseEventNoticeResult>
    {
        public string CaseEventId { get; set; }
        public int EventId { get; set; }

    }

}
