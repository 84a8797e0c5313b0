namespace Benchmark.Domain.MainModule.Entities
{
    /// <summary>
    /// The type of an entity's GlobalClass (IPublisher.GlobalClass): the domain broker that gives
    /// entities their lookups, settings, holidays and due-date rules. 002 sets GlobalClass.Instance
    /// (through its IGlobal) here.
    /// </summary>
    public abstract class g : DomainBroker
    {
    }
}
