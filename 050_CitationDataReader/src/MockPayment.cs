/*
 * Declares an empty class with no fields, properties or methods.
 */
namespace CitationDataReader
{
    public class MockPayment
    {
    }
}
