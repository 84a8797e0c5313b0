// Stand-in for the outside case-management service contract assembly: the request namespace, which
// 015 imports but takes no type from.
namespace Clerk.CaseManagement.CCIS.Contracts.Model.Request
{
    internal static class RequestNamespace { }
}
