/*
 * Selectors for Document.AddName's two lists and AddParty's two single-party slots.
 */
namespace Benchmark.Domain.MainModule.Entities.External.Recording
{
    public enum eNameType
    {
        Grantor,
        Grantee
    }
    public enum ePartyType
    {
        PreparedBy,
        ReturnTo
    }
}
