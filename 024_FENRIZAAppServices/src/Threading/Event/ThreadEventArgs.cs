/*
 * Event-argument types for each stage of a ThreadQueueItem's life, each holding the item and the
 * time the object was created. Every subclass supplies its own phrase to the shared formatter,
 * which renders "Thread {name} {phrase} at {time}". Objects are built with no arguments and then
 * bound with Initialize.
 */
namespace FENRIZA.AppServices.Threading.Event
{
  using System;
  using System.Globalization;
  using System.Threading;
  using Threading;

  public class ThreadAbortedEventArgs : ThreadEventArgs
  {
    public override String ToString()
    {
      return this.ToString(null);
    }
    public override String ToString(String Format)
    {
      return base.ToString("has aborted", Format);
    }
  }
  public class ThreadAbortingEventArgs : ThreadEventArgs
  {
    public override String ToString()
    {
      return this.ToString(null);
    }
    public override String ToString(String Format)
    {
      return base.ToString("is aborting", Format);
    }
  }
  public class ThreadCompleteEventArgs : ThreadEventArgs
  {
    public override String ToString()
    {
      return this.ToString(null);
    }
    public override String ToString(String Format)
    {
      return base.ToString("has completed", Format);
    }
  }
  /// <summary>
  /// When is taken as the object is created, not when Initialize runs. ToString needs Initialize to
  /// have been called, since it reads the item's Name.
  /// </summary>
  public abstract class ThreadEventArgs : EventArgs
  {
    private DateTime when = DateTime.Now;
    private ThreadQueueItem thread;
    /// <summary>
    /// Returns this so creation and binding fit in one expression, such as new
    /// ThreadCompleteEventArgs().Initialize(item).
    /// </summary>
    public virtual ThreadEventArgs Initialize(ThreadQueueItem Thread)
    {
      this.thread = Thread;
      return this;
    }
    public virtual ThreadQueueItem Thread
    {
      get
      {
        return this.thread;
      }
    }
    public virtual DateTime When
    {
      get
      {
        return this.when;
      }
    }
    public override String ToString()
    {
      return this.ToString(null);
    }
    public virtual String ToString(String Format)
    {
      return this.ToString("did something", Format);
    }
    /// <summary>
    /// Example: an item named "Worker1" with Format "HH:mm" gives "Thread Worker1 has completed at
    /// 14:05". A null Format uses the default DateTime text.
    /// </summary>
    protected virtual String ToString(String EventText, String Format)
    {
      return String.Format(CultureInfo.CurrentUICulture, "Thread {0} {1} at {2}",
        this.thread.Name,
        EventText,
        Format == null ? this.when.ToString() : this.when.ToString(Format));
    }
  }
  public class ThreadMessageEventArgs : ThreadEventArgs
  {
    private String message;
    /// <summary>
    /// Binds the item through the base Initialize, keeps the message, and returns this typed as the
    /// subclass.
    /// </summary>
    public virtual ThreadMessageEventArgs Initialize(ThreadQueueItem Thread, String Message)
    {
      base.Initialize(Thread);
      this.message = Message;
      return this;
    }
    public virtual String Message
    {
      get
      {
        return this.message;
      }
    }
    public override String ToString()
    {
      return this.ToString(null);
    }
    public override String ToString(String Format)
    {
      // Example: message "done" renders as "Thread Worker1 says done at ...".
      return base.ToString("says " + this.message, Format);
    }
  }
  public class ThreadOverdueEventArgs : ThreadEventArgs
  {
    public override String ToString()
    {
      return this.ToString(null);
    }
    public override String ToString(String Format)
    {
      return base.ToString("has become overdue", Format);
    }
  }
  public class ThreadStartingEventArgs : ThreadEventArgs
  {
    public override String ToString()
    {
      return this.ToString(null);
    }
    public override String ToString(String Format)
    {
      return base.ToString("is starting", Format);
    }
  }
  public class ThreadWaitingEventArgs : ThreadEventArgs
  {
    public override String ToString()
    {
      return this.ToString(null);
    }
    public override String ToString(String Format)
    {
      return base.ToString("is waiting to start", Format);
    }
  }
}
