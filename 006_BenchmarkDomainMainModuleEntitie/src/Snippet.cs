namespace Benchmark.Domain.MainModule.Entities
{
    /// <summary>
    /// A piece of an auto-docket/auto-task phrase: its text and where it starts and ends in the
    /// phrase. Used by 007 AutoHelper and 002 AutoDocketSubscriber.
    /// </summary>
    public class Snippet
    {
        public int StartIndex { get; set; }

        public int EndIndex { get; set; }

        public string Text { get; set; }
    }
}
