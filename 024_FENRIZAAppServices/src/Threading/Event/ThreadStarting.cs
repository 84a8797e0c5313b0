/*
 * Declares the handler signature for a thread-starting event, with ThreadStartingEventArgs.
 */
namespace FENRIZA.AppServices.Threading.Event
{
    public delegate void ThreadStarting( object sender, ThreadStartingEventArgs e );
}
