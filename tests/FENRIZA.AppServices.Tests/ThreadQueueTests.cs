/*
 * Tests ThreadQueue using SleepItem, an item that sleeps, raises one message and then marks itself
 * finished. Each test subscribes to the queue's events before calling Run and records starts,
 * messages, completions or aborts in local lists or counters. The first two handlers lock because
 * several items run at once. The tests cover in-order starts and full completion, the cap on items
 * running together, and both the abort of an overdue item and the refusal of a full queue.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using FENRIZA.AppServices.Threading;
using FENRIZA.AppServices.Threading.Event;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class ThreadQueueTests
    {
        private class SleepItem : ThreadQueueItem
        {
            private readonly int _sleepMs;
            /// <summary>
            /// Volatile, so the test thread sees a write made on the item's own thread.
            /// </summary>
            public volatile bool Finished;

            public SleepItem(string name, int sleepMs, TimeSpan limit, ThreadQueue queue)
                : base(name, ThreadPriority.Normal, limit, queue)
            {
                _sleepMs = sleepMs;
            }

            public override void Run()
            {
                Thread.Sleep(_sleepMs);
                // The message comes before Finished is set, so an item aborted during its sleep
                // sets neither.
                RaiseThreadMessage("done");
                Finished = true;
            }
        }

        [Fact]
        public void Run_completes_every_item_with_at_most_MaxThreads_at_once()
        {
            List<string> starting = new List<string>();
            List<string> messages = new List<string>();
            // The 2 caps how many items run together, as the second test measures.
            using (ThreadQueue queue = new ThreadQueue(2, false, "dockets"))
            {
                queue.OnThreadStarting += (s, e) => { lock (starting) starting.Add(e.Thread.Name); };
                queue.OnThreadMessage += (s, e) => { lock (messages) messages.Add(e.Message); };
                SleepItem[] items = new SleepItem[5];
                for (int i = 0; i < items.Length; i++)
                    items[i] = new SleepItem("item" + i, 50, TimeSpan.Zero, queue);

                // Run returns only once every item is done, which the assertions right after
                // depend on.
                queue.Run(items);

                Assert.True(queue.IsEmpty);
                Assert.False(queue.Aborted);
                foreach (SleepItem item in items)
                {
                    Assert.True(item.Finished);
                    Assert.Equal(ThreadStatus.Complete, item.State);
                }
                // Items start in the order of the array passed to Run.
                Assert.Equal(new[] { "item0", "item1", "item2", "item3", "item4" }, starting.ToArray());
                Assert.Equal(5, messages.Count);
            }
        }

        [Fact]
        public void Run_keeps_MaxThreads_items_running_at_once()
        {
            int running = 0, mostRunning = 0;
            object gate = new object();
            using (ThreadQueue queue = new ThreadQueue(2, false, "parallel"))
            {
                // The counter goes up on each start and down on each completion, and the peak is
                // recorded. Four 300 ms items on two threads overlap long enough for the peak to
                // reach exactly 2.
                queue.OnThreadStarting += (s, e) => { lock (gate) mostRunning = Math.Max(mostRunning, ++running); };
                queue.OnThreadComplete += (s, e) => { lock (gate) running--; };
                SleepItem[] items = new SleepItem[4];
                for (int i = 0; i < items.Length; i++)
                    items[i] = new SleepItem("item" + i, 300, TimeSpan.Zero, queue);

                queue.Run(items);

                Assert.Equal(2, mostRunning);
                foreach (SleepItem item in items)
                    Assert.True(item.Finished);
            }
        }

        [Fact]
        public void Overdue_item_is_aborted_and_a_full_queue_refuses_more()
        {
            List<string> aborted = new List<string>();
            using (ThreadQueue queue = new ThreadQueue(1, true, "overdue"))
            {
                queue.OnThreadAborted += (s, e) => aborted.Add(e.Thread.Name);
                SleepItem slow = new SleepItem("slow", 20000, TimeSpan.FromMilliseconds(200), queue);
                SleepItem quick = new SleepItem("quick", 10, TimeSpan.Zero, queue);

                // One item fills a queue capped at 1, so a second Enqueue throws.
                queue.Enqueue(slow);
                Assert.True(queue.IsFull);
                Assert.Throws<InvalidOperationException>(() => queue.Enqueue(quick));

                // slow passes its 200 ms limit and is aborted after this call. quick still runs,
                // while slow never reaches its Finished flag.
                queue.Run(new ThreadQueueItem[] { quick });

                Assert.Equal(new[] { "slow" }, aborted.ToArray());
                Assert.Equal(ThreadStatus.Aborted, slow.State);
                Assert.False(slow.Finished);
                Assert.True(quick.Finished);
            }
        }
    }
}
