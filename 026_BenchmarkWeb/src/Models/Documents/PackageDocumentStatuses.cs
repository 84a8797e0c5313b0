namespace BenchmarkWeb.Models.Documents
{
    /// <summary>
    /// Status codes of a package document, as Package.SetMultiplePackageDocumentStatus maps them:
    /// 0 reviewed, 1 signed, 2 rejected.
    /// </summary>
    public enum PackageDocumentStatuses
    {
        Reviewed = 0,
        Signed = 1,
        Rejected = 2
    }
}
