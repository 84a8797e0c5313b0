/*
 * Declares an empty class, internal by default, with no fields, properties or methods.
 */
namespace OBNEVEL
{
    class FENTETOREntity
    {
    }
}
