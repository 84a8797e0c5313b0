namespace Benchmark.Core
{
    /// <summary>
    /// Lower-case names; the values 0 and 1 may be stored.
    /// </summary>
    public enum DocumentType
    {
        word = 0,
        pdf = 1
    }
}
