/*
 * Single or multiple prompt selection, stored as the explicit values 0 and 1.
 */
namespace Benchmark.Core
{
    public enum DocumentTemplatePromptSelectionType
    {
        Single = 0,
        Multi = 1,
    }
}
