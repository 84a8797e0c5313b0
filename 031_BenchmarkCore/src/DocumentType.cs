namespace Benchmark.Core
{
    /// <summary>
    /// Lower-case names; the values 0 and 1 may be stored.
    /// </summary>
    public enum DocumentType
    {
        word = 0,
        pdf = 1,
        // The names the suite's callers use for the same two values.
        Word = word,
        Document = word,
        DOCX = word,
        Pdf = pdf,
        PDF = pdf,
        Evidence = 2
    }
}
