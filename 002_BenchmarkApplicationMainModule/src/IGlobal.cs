using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Application.MainModule
{
    /// <summary>
    /// Base of GlobalClass: the domain broker (006 DomainBroker) under the type the entities
    /// hold it as (g), so that GlobalClass.Instance can be set as an entity's GlobalClass.
    /// </summary>
    public abstract class IGlobal : g
    {
    }
}
