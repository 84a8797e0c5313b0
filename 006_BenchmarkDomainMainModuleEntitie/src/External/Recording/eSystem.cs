/*
 * Four named system identifiers, numbered from 0 in the order listed.
 */
namespace Benchmark.Domain.MainModule.Entities.External.Recording
{
    public enum eSystem
    {
        FENRIZA,
        OnCore,
        Norrenia,
        Acclaim
    }
}
