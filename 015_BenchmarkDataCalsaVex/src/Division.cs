namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// The case's division as the document templates show it (the first current division the service
    /// names). Declared in the provider's own namespace so that SeventhDocumentTemplateHelper's
    /// "new Division()" means this one and not Benchmark.Core.Division.
    /// </summary>
    public class Division
    {
        public string DisplayName { get; set; }
        public string DivisionName { get; set; }
    }
}
