/*
 * Five access levels numbered 0 to 4, with NoAccess at 0.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    public enum ePermission
    {
        NoAccess,
        ViewOnly,
        View_Update,
        View_Update_Add,
        View_Update_Add_Delete
    }
}
