/*
 * Declares the handler signature for a thread-message event, with ThreadMessageEventArgs.
 */
namespace FENRIZA.AppServices.Threading.Event
{
    public delegate void ThreadMessage( object sender, ThreadMessageEventArgs e );
}
