/*
 * Declares the handler signature for a thread-aborting event, with ThreadAbortingEventArgs.
 */
namespace FENRIZA.AppServices.Threading.Event
{
    public delegate void ThreadAborting( object sender, ThreadAbortingEventArgs e );
}
