/*
 * Separates documents into package and in-court kinds; Package is the zero value.
 */
namespace BenchmarkWeb.Models.Documents
{
    public enum DocumentType
    {
        Package,

        InCourt
    }
}
