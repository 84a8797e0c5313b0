/*
 * Declares the handler signature for a thread-waiting event, with ThreadWaitingEventArgs.
 */
namespace FENRIZA.AppServices.Threading.Event
{
    public delegate void ThreadWaiting( object sender, ThreadWaitingEventArgs e );
}
