/*
 * Declares the handler signature for a thread-overdue event, with ThreadOverdueEventArgs.
 */
namespace FENRIZA.AppServices.Threading.Event
{
    public delegate void ThreadOverdue( object sender, ThreadOverdueEventArgs e );
}
