/*
 * Bundles a judge's view of the day: tasks, in-court and package documents split into today and
 * follow-up lists, cases to review, and court and personal events; no property carries DataMember.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class JudgeToday
  {
    public JudicialTasks TodayTasks { get; set; }

    public InCourtDocuments TodayDocumentsInCourt { get; set; }

    public InCourtDocuments FollowUpDocumentsInCourt { get; set; }

    public PackageDocuments TodayDocumentsPackage { get; set; }

    public PackageDocuments FollowUpDocumentsPackage { get; set; }

    public ReviewCases ReviewCases { get; set; }

    public CourtEvents TodaysEvents { get; set; }

    public CourtPersonalEvents TodayPersonalEvents { get; set; }
  }
}
