/*
 * Data contract for a judicial task, with title, description, start and due dates, the assigned
 * party and its name, completion state and date, and the case and docket entry it refers to.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class JudicialTask : BaseItem<JudicialTask>
  {
    [DataMember]
    public int JudicialTaskID { get; set; }
    
    [DataMember]
    public string Title { get; set; }

    [DataMember]
    public string Description { get; set; }

    [DataMember]
    public DateTime StartDate { get; set; }

    [DataMember]
    public DateTime DueDate { get; set; }

    [DataMember]
    public int AssignedToPartyID { get; set; }

    [DataMember]
    public string PartyName { get; set; }

    [DataMember]
    public bool Complete { get; set; }

    /// <summary>
    /// A non-nullable DateTime, so an unset value reads as DateTime.MinValue.
    /// </summary>
    [DataMember]
    public DateTime CompleteDate { get; set; }

    [DataMember]
    public int CaseDocketID { get; set; }

    [DataMember]
    public string DocketText { get; set; }

    [DataMember]
    public bool HasImage { get; set; }

    [DataMember]
    public int CaseID { get; set; }

    [DataMember]
    public string CaseNumber { get; set; }

    /// <summary>
    /// Edit has no DataMember attribute, so it is not serialized.
    /// </summary>
    public bool Edit { get; set; }
  }
}
