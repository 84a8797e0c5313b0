/*
 * Field value kinds. Currency is an alias that shares Money's value, 4.
 */
namespace Benchmark.Core
{
    public enum FieldType
    {
        String = 0,
        Integer = 1,
        Boolean = 2,
        DateTime = 3,
        Money = 4,
        LargeText = 5,
        Currency = Money
    }
}
