// using Benchmark.Enums; (declared nowhere in the suite)

namespace Benchmark.Business.Config
{
  /// <summary>
  /// Web Right Definitions
  /// </summary>
  public enum WebRights
  {
    /// <summary>
    /// Document Queue Display
    /// </summary>
    [WebRight("Document Queue", "")]
    DocumentQueue,

    /// <summary>
    /// Judicial Tasks
    /// </summary>
    [WebRight("Judicial Tasks", "")]
    JudicialTasks,

    /// <summary>
    /// Case Notes
    /// </summary>
    [WebRight("Case Notes", "")]
    CaseNotes,

    /// <summary>
    /// Docket Notes
    /// </summary>
    [WebRight("Docket Notes", "")]
    DocketNotes,

    /// <summary>
    /// Bookmarks
    /// </summary>
    [WebRight("Image Bookmarks", "")]
    ImageBookmarks,

    /// <summary>
    /// Watch List
    /// </summary>
    [WebRight("Watch List", "")]
    WatchList,

    /// <summary>
    /// Personal Events
    /// </summary>
    [WebRight("Personal Events", "")]
    PersonalEvents,

    /// <summary>
    /// Court Events
    /// </summary>
    [WebRight("Court Events", "")]
    CourtEvents,

    /// <summary>
    /// Document Stamping
    /// </summary>
    [WebRight("Document Stamping", "")]
    DocumentStamping
  }
}
