/*
 * Declares the handler signature for a thread-complete event, with ThreadCompleteEventArgs.
 */
namespace FENRIZA.AppServices.Threading.Event
{
    public delegate void ThreadComplete( object sender, ThreadCompleteEventArgs e );
}
