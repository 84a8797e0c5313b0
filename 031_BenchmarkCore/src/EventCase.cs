/*
 * EventCase carries one court event on a case for data contract transfer: case and event
 * identifiers, parties, attorneys, results, dates, access levels and audits, plus values derived
 * when read. CanOpenCase and DaysPendingType are computed from other fields and ignore writes, and
 * DisplayFileDate formats the file date for display. EventCases gathers these into a serializable
 * collection.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class EventCase : BaseItem<EventCase>
  {
    [DataMember]
    public int CaseId { get; set; }

    [DataMember]
    public int CaseEventId { get; set; }

    [DataMember]
    public string MotionEventType { get; set; }

    [DataMember]
    public string Plaintiff { get; set; }

    [DataMember]
    public Boolean Disposed { get; set; }

    [DataMember]
    public int EventId { get; set; }

    [DataMember]
    public string CaseNumber { get; set; }

    [DataMember]
    public string CaseStyle { get; set; }

    [DataMember]
    public string CourtResult { get; set; }

    [DataMember]
    public string CourtResultCode { get; set; }

    [DataMember]
    public string CustodyLocation { get; set; }

    [DataMember]
    public string DefenseAttorney { get; set; }

    [DataMember]
    public string EventDescription { get; set; }
    
    [DataMember]
    public string Remark { get; set; }

    [DataMember]
    public string ExternalRemark { get; set; }

    [DataMember]
    public DateTime FileDate { get; set; }

    [DataMember]
    public int JudgeFlag { get; set; }

    [DataMember]
    public int PartyId { get; set; }

    [DataMember]
    public string PartyName { get; set; }

    [DataMember]
    public DateTime StartDateTime { get; set; }

    [DataMember]
    public string StatuteShortDescription { get; set; }

    [DataMember]
    public Boolean ActiveProcess { get; set; }

    [DataMember]
    public Boolean Complete { get; set; }

    [DataMember]
    public int DaysPending { get; set; }

    /// <summary>
    /// True only when both CaseTypeAccess and CourtTypeAccess are positive. The empty setter
    /// discards assignments, and because it lacks DataMember it is not serialized.
    /// </summary>
    public Boolean CanOpenCase
    {
      get { return CaseTypeAccess > 0 && CourtTypeAccess > 0; }
      set { }
    }

    [DataMember]
    public int CaseTypeAccess { get; set; }

    [DataMember]
    public int CourtTypeAccess { get; set; }

    /// <summary>
    /// Buckets DaysPending into three bands: below 91 gives 0, 91 to 180 gives 1, and 181 and above
    /// gives 2. For example, 90 gives 0, 120 gives 1 and 200 gives 2, and negative counts fall into
    /// 0. The empty setter lets the serializer assign the member without changing the result.
    /// </summary>
    [DataMember]
    public int DaysPendingType
    {
      get
      {
        if (DaysPending < 91)
          return 0;

        if (DaysPending < 181)
          return 1;

        return 2;
      }
      set { }
    }

    public int JudgeId { get; set; }

    public Boolean ChangeCourtResult { get; set; }

    [DataMember]
    public CourtCase Case { get; set; }

    [DataMember]
    public string AppearanceReason { get; set; }
    public string AppearanceDuration { get; set; }

    [DataMember]
    public Audits Audits { get; set; }

    [DataMember]
    public string Judge { get; set; }

    [DataMember]
    public DateTime EventStartDateTime { get; set; }
    [DataMember]
    public DateTime EventEndDateTime { get; set; }
    [DataMember]
    public string EventJudge { get; set; }
    [DataMember]
    public string EventCourtRoom { get; set; }

    public int CourtTypeID { get; set; }

    public int CaseTypeID { get; set; }

    public int CaseSecurity { get; set; }

    [DataMember]
    public int ContinuancesCount { get; set; }

    [DataMember]
    public decimal BondAmountAvailable { get; set; }

    /// <summary>
    /// Returns an empty string when FileDate still holds DateTime.MinValue, the default for an
    /// unset DateTime. Otherwise it gives a two-digit month and day with a four-digit year, and the
    /// slashes become the current culture's date separator.
    /// </summary>
    public string DisplayFileDate()
    {
      if (FileDate == DateTime.MinValue)
        return string.Empty;

      return FileDate.ToString("MM/dd/yyyy");
    }
  }

  [Serializable]
  [CollectionDataContract]
  public class EventCases : BaseItemCollection<EventCase>
  {
    public EventCases()
    {
    }

    public EventCases(IEnumerable<EventCase> cases)
    {
      Clear();
      AddRange(cases);
    }
  }
}
