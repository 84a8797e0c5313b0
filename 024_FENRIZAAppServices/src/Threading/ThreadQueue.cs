/*
 * Runs a batch of ThreadQueueItem objects with at most a fixed number started at once. Run feeds
 * items from an array into a list whose capacity is the concurrency limit. Enqueue starts each
 * item as it is added. Whenever the list is full, Dequeue frees a slot by removing a finished
 * item, or by aborting an overdue one. After the last item is queued, checkForTimeout waits for
 * the list to empty, or gives up once the optional time limit is reached. The Raise methods let
 * callers fire typed events to subscribers.
 */
using FENRIZA.AppServices.Threading.Event;
using System.Collections.Generic;
using System.Threading;
using System;
using System.Timers;
using FENRIZA.AppServices.Timer;

namespace FENRIZA.AppServices.Threading
{
    public class ThreadQueue : IDisposable
    {
        /// <summary>
        /// Holds the items that have been started and not yet removed. It also serves as the lock
        /// object for every operation on it, so a slot is never checked and filled by two threads
        /// at once.
        /// </summary>
        List<ThreadQueueItem> queue;
        bool eager;
        /// <summary>
        /// Replaced by each call to Run, and read by checkForTimeout. Both compare its
        /// ExecutionTime with maxExecutionTime in the same units.
        /// </summary>
        private Stopwatch _sw;
        /// <summary>
        /// Set only when a timed run reaches its limit. Nothing in this class resets it, so it
        /// stays true for later runs.
        /// </summary>
        private bool _aborted = false;
        private string name = string.Empty;
        public ThreadQueue(int MaxThreads, bool Proactive, string name)
        {
            // A zero or negative limit is rejected. With a capacity of 0, IsFull would be true on
            // an empty list, and Run would spin forever.
            if (MaxThreads > 0)
            {
                if (queue == null)
                {
                    // The initial capacity is the concurrency limit: MaxThreads 4 gives Capacity
                    // 4, and IsFull compares against it.
                    queue = new List<ThreadQueueItem>(MaxThreads);
                    this.name = name;
                }
                else
                    throw new System.InvalidOperationException("This ThreadQueue has already been Initialized");
            }
            else
                throw new System.InvalidOperationException("Zero Limit Invalid");
            eager = Proactive;
        }
        public virtual string Name
        {
            get { return name; }
        }
        public virtual int Count
        {
            get
            {
                // When eager, each item's State is read under the lock and the value is discarded.
                // The number returned is the list size either way.
                if (eager)
                {
                    lock (queue)
                    {
                        foreach (ThreadQueueItem item in queue)
                        {
                            ThreadStatus status = item.State;
                        }
                    }
                }
                return queue.Count;
            }
        }
        public virtual bool IsEmpty
        {
            // Locking here re-enters the same monitor that Count takes. Monitor locks are
            // reentrant, so this does not deadlock.
            get { lock (queue) { return (Count == 0); } }
        }
        public virtual bool IsFull
        {
            // Capacity stays at MaxThreads, because Enqueue refuses to add once Count reaches it.
            // With MaxThreads 2, the list is full after the second Enqueue.
            get { lock (queue) { return (Count == queue.Capacity); } }
        }
        public virtual void Enqueue(ThreadQueueItem Item)
        {
            lock (queue)
            {
                // Adding and starting happen under one lock, so a full queue throws rather than
                // growing past the limit.
                if (!IsFull)
                {
                    queue.Add(Item);
                    Item.Start();
                }
                else
                    throw new System.InvalidOperationException("The queue is full");
            }
        }
        public bool Aborted
        {
            get { return _aborted; }
        }
        public virtual ThreadQueueItem Dequeue()
        {
            ThreadQueueItem Result = null;
            lock (queue)
            {
                // The first pass removes the earliest Complete or Inactive item. Only if none
                // exists does the second pass abort and remove the earliest Overdue item. Null
                // means every item is still busy.
                if (!IsEmpty)
                {
                    //First check to see if any are already done so we can return one
                    for (int i = 0; i < queue.Count; i++)
                    {
                        if (queue[i].State == ThreadStatus.Complete
                            || queue[i].State == ThreadStatus.Inactive)
                        {
                            Result = queue[i];
                            queue.RemoveAt(i);
                            break;
                        }
                    }
                    //if not, check for timed out items and abort them
                    if (Result == null)
                    {
                        for (int i = 0; i < queue.Count; i++)
                        {
                            if (queue[i].State == ThreadStatus.Overdue)
                            {
                                Result = queue[i];
                                Result.Abort();
                                queue.RemoveAt(i);
                                break;
                            }
                        }
                    }
                }
            }
            return Result;
        }
        public virtual void AbortAll()
        {
            lock (queue)
            {
                foreach (ThreadQueueItem item in queue)
                {
                    item.Abort();
                }
            }
        }
        public virtual void Run(ThreadQueueItem[] Threads)
        {
            Run(Threads, 0); 
        }
        public virtual void Run(ThreadQueueItem[] Threads, int maxExecutionTime)
        {
            _sw = new Stopwatch();
            // Starts at -1 and is incremented before use. The loop ends once the last index has
            // been handed out. With three items and a limit of 2, items 0 and 1 start, a Dequeue
            // frees a slot, then item 2 starts.
            int ThreadIndex = -1;
            while (ThreadIndex < Threads.Length - 1)
            {
                if (IsFull)
                {
                    // No slot could be freed yet, so the loop waits 100 ms before polling again.
                    if (Dequeue() == null)
                    {
                        Thread.Sleep(100);
                    }
                }
                else
                {
                    ThreadIndex++;
                    // Inactive items are skipped and never started, but they still advance the
                    // index.
                    if (Threads[ThreadIndex].State != ThreadStatus.Inactive)
                    {
                        this.Enqueue(Threads[ThreadIndex]);
                    }
                }

                // A maxExecutionTime of 0 or less disables the limit.
                if (maxExecutionTime > 0 && _sw.ExecutionTime >= maxExecutionTime)
                    checkForTimeout(Threads, maxExecutionTime);
            }
            // Waits for the items still queued after the last one has been started.
            checkForTimeout(Threads, maxExecutionTime);
        }

        private void checkForTimeout(ThreadQueueItem[] Threads, int maxExecutionTime)
        {
            //Wait for completion
            while (!this.IsEmpty)
            {
                // Returns null while every queued item is still busy, so the loop sleeps instead
                // of spinning.
                if (this.Dequeue() == null)
                {
                    Thread.Sleep(100);
                }

                if (maxExecutionTime > 0 && _sw.ExecutionTime >= maxExecutionTime)
                {
                    _aborted = true;
                    //quit doing anything more
                    foreach (ThreadQueueItem item in Threads)
                    {
                        // Aborts every Waiting item in the whole array, not only the queued ones.
                        // Items still running stay in the list when the loop breaks.
                        if (item.State == ThreadStatus.Waiting) item.Abort();
                    }
                    break;
                }
            }
        }

        public virtual void Dispose()
        {
            AbortAll();
            // After this, any member that locks the list throws ArgumentNullException, because the
            // lock target is null.
            queue = null;
        }
       
        #region Thread Events
        //the eventhandler used by the consumer classes
        public event ThreadAborted OnThreadAborted;
        /// <summary>
        /// Each Raise method follows the same pattern: with no subscribers it does nothing;
        /// otherwise it builds the event arguments through Initialize, casts them back to their
        /// specific type, and invokes the event with this queue as sender.
        /// </summary>
        public virtual void RaiseThreadAborted(ThreadQueueItem Thread)
        {
            if (OnThreadAborted != null)
                OnThreadAborted(this, (ThreadAbortedEventArgs)(new ThreadAbortedEventArgs()).Initialize(Thread));
        }
        public event ThreadAborting OnThreadAborting;
        public virtual void RaiseThreadAborting(ThreadQueueItem Thread)
        {
            if (OnThreadAborting != null)
                OnThreadAborting(this, (ThreadAbortingEventArgs)(new ThreadAbortingEventArgs()).Initialize(Thread));

        }
        public event ThreadComplete OnThreadComplete;
        public virtual void RaiseThreadComplete(ThreadQueueItem Thread)
        {
            if (OnThreadComplete != null)
                OnThreadComplete(this, (ThreadCompleteEventArgs)(new ThreadCompleteEventArgs()).Initialize(Thread));
        }
        public event ThreadMessage OnThreadMessage;
        public virtual void RaiseThreadMessage(ThreadQueueItem Thread, string Message)
        {
            // The message arguments take the text as a second Initialize argument and are passed
            // on without a cast.
            if (OnThreadMessage != null)
                OnThreadMessage(this, new ThreadMessageEventArgs().Initialize(Thread, Message));
        }
        public event ThreadOverdue OnThreadOverdue;
        public virtual void RaiseThreadOverdue(ThreadQueueItem Thread)
        {
            if (OnThreadOverdue != null)
                OnThreadOverdue(this, (ThreadOverdueEventArgs)(new ThreadOverdueEventArgs()).Initialize(Thread));
        }
        public event ThreadStarting OnThreadStarting;
        public virtual void RaiseThreadStarting(ThreadQueueItem Thread)
        {
            if (OnThreadStarting != null)
                OnThreadStarting(this, (ThreadStartingEventArgs)(new ThreadStartingEventArgs()).Initialize(Thread));
        }
        public event ThreadWaiting OnThreadWaiting;
        public virtual void RaiseThreadWaiting(ThreadQueueItem Thread)
        {
            if (OnThreadWaiting != null)
                OnThreadWaiting(this, (ThreadWaitingEventArgs)(new ThreadWaitingEventArgs()).Initialize(Thread));
        }

        #endregion
    }
}
