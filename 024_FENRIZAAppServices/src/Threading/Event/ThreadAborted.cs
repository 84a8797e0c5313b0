/*
 * Declares the handler signature for a thread-aborted event, with ThreadAbortedEventArgs.
 */
namespace FENRIZA.AppServices.Threading.Event
{
    public delegate void ThreadAborted( object sender, ThreadAbortedEventArgs e );
}
