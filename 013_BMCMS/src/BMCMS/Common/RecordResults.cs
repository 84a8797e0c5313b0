namespace BMCMS
{
    /// <summary>Result of a recorded step, written as text into the e-file log entry's ActionResult.</summary>
    public enum RecordResults
    {
        SUCCESS,
        ERROR
    }
}
