/*
 * Enumerates four hidden template fields with implicit values zero through three.
 */
namespace Benchmark.Core
{
    public enum DocumentTemplateHiddenField
    {
        SignatureParty,
        ScheduledCaseEvent,
        SignatureDate,
        LoggedInUserSignature
    }
}
