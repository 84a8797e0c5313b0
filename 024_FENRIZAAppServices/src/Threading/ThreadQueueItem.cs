/*
 * Abstract unit of work that runs its Run method on its own background thread and tracks a status:
 * Waiting, then Running, possibly Overdue, then Complete; or Aborting, then Aborted. Every change
 * goes through a Raise method that sets the status, stamps start or end time the first time, and
 * passes the event to the owning ThreadQueue when there is one. Completion and overdue are not
 * pushed by the thread; they are found when State is read or Abort is called.
 */
namespace FENRIZA.AppServices.Threading
{
  using System;
  using System.Threading;
  using System.Collections.Generic;
  using System.Globalization;

  public abstract class ThreadQueueItem : IDisposable
  {
    private string name;
    private ThreadPriority priority;
    private TimeSpan timelimit;
    /// <summary>
    /// MinValue means not yet started and MaxValue means not yet ended; Elapsed and the Raise
    /// methods rely on these sentinels.
    /// </summary>
    private DateTime starttime = DateTime.MinValue;
    private DateTime endtime = DateTime.MaxValue;
    private ThreadStatus status;
    private Thread thread;
    private ThreadQueue queue;

    /// <summary>
    /// Raises Waiting inside the constructor, which runs before any subclass constructor body, so
    /// the queue is notified before the subclass has set its own fields.
    /// </summary>
    public ThreadQueueItem(String Name, ThreadPriority Priority, TimeSpan TimeLimit, ThreadQueue Queue)
    {
      this.name = Name;
      this.priority = Priority;
      this.timelimit = TimeLimit;
      this.queue = Queue;
      RaiseThreadWaiting();
    }
    public abstract void Run();
    /// <summary>
    /// If the thread has already finished, the item is marked Complete when it was Running or
    /// Overdue, and no abort events are raised. Otherwise, including an item never started, it
    /// raises Aborting, aborts any live thread, polls every 100 ms until it dies, then raises
    /// Aborted.
    /// </summary>
    public virtual void Abort()
    {
      if(this.thread != null && !this.thread.IsAlive)
      {
        if(this.status == ThreadStatus.Running || this.status == ThreadStatus.Overdue)
        {
          this.RaiseThreadComplete();
        }
        return;
      }
      this.RaiseThreadAborting();
      if(this.thread != null && this.thread.IsAlive)
      {
        this.thread.Abort();
        while(this.thread.IsAlive)
        {
          Thread.Sleep(100);
        }
      }
      this.RaiseThreadAborted();
    }
    /// <summary>
    /// Only valid from Waiting; any other status throws. Starting is raised before the thread is
    /// created, so the status is Running and the start time is set before Run begins.
    /// </summary>
    public virtual ThreadQueueItem Start()
    {
      if(this.status == ThreadStatus.Waiting)
      {
        this.RaiseThreadStarting();
        this.thread = new Thread(new ThreadStart(this.Run));
        this.thread.Name = this.name;
        this.thread.Priority = this.priority;
        // A background thread does not keep the process alive on exit.
        this.thread.IsBackground = true;
        this.thread.Start();
      }
      else if(this.status != ThreadStatus.Waiting)
      {
        throw new InvalidOperationException("The thread has already been started");
      }
      return this;
    }
    public virtual String Name
    {
      get
      {
        return this.name;
      }
    }
    public virtual ThreadPriority Priority
    {
      get
      {
        return this.priority;
      }
    }
    public virtual DateTime StartTime
    {
      get
      {
        return this.starttime;
      }
    }
    public virtual DateTime EndTime
    {
      get
      {
        return this.endtime;
      }
    }
    /// <summary>
    /// Zero before start; time since start while running; end minus start once ended. Example:
    /// started at 10:00 and ended at 10:05 gives five minutes.
    /// </summary>
    public virtual TimeSpan Elapsed
    {
      get
      {
        TimeSpan el = TimeSpan.Zero;
        if(this.starttime > DateTime.MinValue && this.endtime == DateTime.MaxValue)
        {
          el = DateTime.Now - this.starttime;
        }
        if(this.starttime > DateTime.MinValue && this.endtime < DateTime.MaxValue)
        {
          el = this.endtime - this.starttime;
        }
        return el;
      }
    }
    /// <summary>
    /// Reading this can change the status. A Running item whose thread has died becomes Complete. A
    /// live one past its time limit becomes Overdue, for example a 30 s limit with 31 s elapsed.
    /// TimeSpan.Zero means no limit. An Overdue item can only move on to Complete here.
    /// </summary>
    public virtual ThreadStatus State
    {
      get
      {
        switch(this.status)
        {
          case ThreadStatus.Overdue:
          if(!this.thread.IsAlive)
          {
            this.RaiseThreadComplete();
          }
          break;
          case ThreadStatus.Running:
          if(!this.thread.IsAlive)
          {
            this.RaiseThreadComplete();
          }
          else if(this.timelimit != TimeSpan.Zero && this.Elapsed >= this.timelimit)
          {
            this.RaiseThreadOverdue();
          }
          break;
        }
        return this.status;
      }
    }
    public override String ToString()
    {
      return String.Format(CultureInfo.CurrentUICulture, "Thread {0} is {1}", this.name, this.status.ToString());
    }
    /// <summary>
    /// Aborts, or completes an already finished item, before dropping the thread reference.
    /// </summary>
    public virtual void Dispose()
    {
      this.Abort();
      this.thread = null;
    }
    protected virtual void RaiseThreadAborted()
    {
      this.status = ThreadStatus.Aborted;
      // The end time is stamped only once, so a later Complete keeps the first end time.
      if(this.endtime == DateTime.MaxValue)
      {
        this.endtime = DateTime.Now;
      }
      if(this.queue != null)
      {
        this.queue.RaiseThreadAborted(this);
      }
    }
    protected virtual void RaiseThreadAborting()
    {
      this.status = ThreadStatus.Aborting;
      if(this.queue != null)
      {
        this.queue.RaiseThreadAborting(this);
      }
    }
    protected virtual void RaiseThreadComplete()
    {
      this.status = ThreadStatus.Complete;
      if(this.endtime == DateTime.MaxValue)
      {
        this.endtime = DateTime.Now;
      }
      if(this.queue != null)
      {
        this.queue.RaiseThreadComplete(this);
      }
    }
    protected virtual void RaiseThreadMessage(String Message)
    {
      if(this.queue != null)
      {
        this.queue.RaiseThreadMessage(this, Message);
      }
    }
    protected virtual void RaiseThreadOverdue()
    {
      this.status = ThreadStatus.Overdue;
      if(this.queue != null)
      {
        this.queue.RaiseThreadOverdue(this);
      }
    }
    protected virtual void RaiseThreadStarting()
    {
      this.status = ThreadStatus.Running;
      // The start time is stamped only once, on the first Starting event.
      if(this.starttime == DateTime.MinValue)
      {
        this.starttime = DateTime.Now;
      }
      if(this.queue != null)
      {
        this.queue.RaiseThreadStarting(this);
      }
    }
    protected virtual void RaiseThreadWaiting()
    {
      this.status = ThreadStatus.Waiting;
      if(this.queue != null)
      {
        this.queue.RaiseThreadWaiting(this);
      }
    }
  }
}
