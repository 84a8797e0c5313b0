/*
 * Declares an empty class with no members or behaviour.
 */
namespace Benchmark.Core.Interfaces
{
    /// <summary>
    /// With no access modifier, this class is internal to its assembly.
    /// </summary>
    class ICaseDocketDocumentResult
    {
    }
}
