/*
 * Docket-code lookups: by id, or by code string returning the entity or its id.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    public interface IGlobalDocketCode
    {
        cDocketCode ItemById(int id);
        int GetCourtDocketCodeIdForCode(string docketCode);
        cDocketCode GetCourtDocketCodeByCode(string docketCode);
    }
}
