namespace BenchmarkWeb.Models
{
    /// <summary>
    /// ReviewCase.ReviewState codes, as CourtDocketController.MarkItem writes them: 1 when a case is checked
    /// out for review, 2 when its review is complete (0 takes it off the list).
    /// </summary>
    public static class ReviewCaseState
    {
        public const int CheckedOut = 1;
        public const int Complete = 2;
    }
}
