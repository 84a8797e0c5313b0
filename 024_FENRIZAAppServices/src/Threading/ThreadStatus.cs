/*
 * Lists thread states. Inactive shares Aborted's value 0, and the other states count up from 1.
 */
namespace FENRIZA.AppServices.Threading
{
    public enum ThreadStatus
    {
        Aborted =0x00,
        Aborting,
        Complete,
        Overdue,
        Running,
        Waiting,
        Inactive = Aborted
    }

}
