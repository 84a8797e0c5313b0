namespace BenchmarkWeb.Models.Dockets
{
    /// <summary>One choice of docket-note security for the notes editor: its value and its name.</summary>
    public class DocketNoteSecurityModel
    {
        public int ID { get; set; }
        public string SecurityText { get; set; }
    }
}
