/*
 * Declares a table name and ID, plus a settable GlobalClass.
 */
namespace Benchmark.Domain.MainModule.Entities
{    
    public interface IPublisher
    {
        string TableName { get; }
        int ID { get; }
        g GlobalClass { get; set; }
    }
}
