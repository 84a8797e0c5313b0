/*
 * Static helpers over MSMQ that send binary-formatted objects tagged with a label and later take
 * or read them back by label. Readers walk the queue with a MessageEnumerator and match only the
 * label text before the first ';'. While scanning, they can remove expired messages. A message
 * expires at ArrivedTime plus its AppSpecific seconds; if AppSpecific is 0, the
 * tp.EventNotifications_LifetimeInSec setting is used; if that is also 0, TimeToBeReceived is
 * used. Send stores the lifetime in AppSpecific for direct HTTP and multicast paths, and in
 * TimeToBeReceived otherwise. The Hashtable overloads treat each key as a wanted label and fill
 * its null value with the matching body.
 */
namespace FENRIZA.AppServices.Notifications
{
  using Logs;
  using Database;
  using System;
  using System.Messaging;
  using System.Security.Cryptography;
  using System.Globalization;
  using System.Collections;
  using System.Diagnostics;

  public sealed class MsgEvent
  {
    private MsgEvent()
    {
    }

    /// <summary>
    /// Sends one object to one queue path. A null or empty path throws ArgumentException, worded by
    /// whether a label was given. A path starting with HTTP: returns without sending anything.
    /// </summary>
    public static void Send2(string strLabel, bool bTx, int intLifeTime, string strQueuePath, object objEventArg)
    {
      MessageQueue oMsg = null ;
      Message      oMsgLabel = null;

      try
      {
        if ((strQueuePath == null) || (strQueuePath == ""))
        {
          if ((strLabel == null) || (strLabel == ""))
            throw new ArgumentException("Notifications: The Label and QueuePath are not specified");
          else
            throw new ArgumentException(string.Format(CultureInfo.CurrentUICulture, "Notifications: [{0}] doesn't have a destination QueuePath", strLabel));
        }

        string testDirective = strQueuePath.ToUpper();
        if (testDirective.StartsWith("HTTP:"))
          return;

        // seconds a message can live in queue before it gets purged
        oMsg = new MessageQueue(strQueuePath);
        // The body is serialized with BinaryMessageFormatter, so the object must be serializable
        // and readers must use the same formatter, as the receive methods below do.
        oMsgLabel = new Message(objEventArg, new BinaryMessageFormatter());
        oMsgLabel.Label = strLabel;
        // A lifetime of zero or less leaves the message's default time-to-be-received and
        // AppSpecific untouched.
        if (intLifeTime > 0)
        {
          // For direct HTTP and multicast format names, the lifetime goes into AppSpecific
          // instead. The readers' expiry check looks at AppSpecific first, so those messages are
          // still cleaned by age.
          if (!testDirective.StartsWith("FORMATNAME:DIRECT=HTTP:") && !testDirective.StartsWith("FORMATNAME:MULTICAST="))
          {
            oMsgLabel.TimeToBeReceived = TimeSpan.FromSeconds(intLifeTime);
          }
          else
          {
            oMsgLabel.AppSpecific = intLifeTime;
          }
        }

        // No acknowledgement, administration queue or response queue is requested for the message.
        oMsgLabel.AcknowledgeType = AcknowledgeTypes.None;
        oMsgLabel.AdministrationQueue = null;
        oMsgLabel.ResponseQueue = null;
        if (bTx)
        {
          // Each message gets its own MSMQ transaction, committed right after the single send.
          using (MessageQueueTransaction trans = new MessageQueueTransaction())
          {
            trans.Begin();
            oMsg.Send(oMsgLabel, trans);
            trans.Commit();
          }
        }
        else
        {
          oMsg.Send(oMsgLabel);
        }
      }
      catch (System.ArgumentException ex)
      {
        throw ex;
      }
      catch (System.Exception ex)
      {
        throw ex;
      }
      finally
      {
        // On the HTTP early return both objects are still null, so this cleanup does nothing.
        // Otherwise the message is disposed and the queue closed whether or not the send threw.
        if (oMsgLabel != null)
          oMsgLabel.Dispose();
        if (oMsg != null)
          oMsg.Close();
      }
    }

    /// <summary>
    /// Splits strQueuePath on commas and sends the same object to each path in order. A string with
    /// no comma is passed through untrimmed. Otherwise each part is trimmed: "A, B," sends to "A"
    /// and then "B", and skips the empty last part. A part of only spaces is not skipped; once
    /// trimmed to empty it makes Send2 throw, and any paths after it are not sent.
    /// </summary>
    public static void Send(string strLabel, bool bTx, int intLifeTime, string strQueuePath, object objEventArg)
    {
      string[] queues = strQueuePath.Split(new char[1] { ',' });
      if (queues.Length == 1)
      {
        Send2(strLabel, bTx, intLifeTime, strQueuePath, objEventArg);
        return;
      }

      foreach (string p in queues)
      {
        if (p != "")
          Send2(strLabel, bTx, intLifeTime, p.Trim(), objEventArg);
      }
    }

    /// <summary>
    /// Non-transactional send with no lifetime.
    /// </summary>
    public static void Send(string strLabel, string strQueuePath, object objEventArg)
    {
      Send(strLabel, false, 0, strQueuePath, objEventArg);
    }

    /// <summary>
    /// Takes the next message off the queue, waiting at most one second, and returns its body. If
    /// nothing arrives in time, Receive throws a MessageQueueException, which is not caught here.
    /// </summary>
    public static object ReceiveNext(string strQueuePath)
    {
      using (MessageQueue msgQueue = new MessageQueue(strQueuePath))
      {
        // define the message property filter for the queue an override
        msgQueue.Formatter = new BinaryMessageFormatter();
        msgQueue.MessageReadPropertyFilter.Label = true;
        msgQueue.MessageReadPropertyFilter.AppSpecific = true;
        msgQueue.MessageReadPropertyFilter.ArrivedTime = true;
        msgQueue.MessageReadPropertyFilter.TimeToBeReceived = true;

        // One-second wait: hours 0, minutes 0, seconds 1.
        System.TimeSpan spWait = new TimeSpan(0, 0, 1);
        Message oMsg = msgQueue.Receive(spWait);

        return oMsg.Body;
      }
    }

    /// <summary>
    /// Scans the queue for the first message whose label prefix equals strLabel, removes it and
    /// returns its body. Returns null if none is found before MoveNext stops or the deadline
    /// passes. A MessageAlreadyReceived error is only traced. Other queue errors are rethrown. Any
    /// other exception is written to the event log and null is returned.
    /// </summary>
    public static object Receive(int intTimeOut, bool bClean, string strQueuePath, string strLabel)
    {
      MessageQueue oMsg = null;
      object eventArgs = null;

      try
      {
        oMsg = new MessageQueue(strQueuePath);
        oMsg.Formatter = new BinaryMessageFormatter();
        oMsg.MessageReadPropertyFilter.Label = true;
        oMsg.MessageReadPropertyFilter.AppSpecific = true;
        oMsg.MessageReadPropertyFilter.ArrivedTime = true;
        oMsg.MessageReadPropertyFilter.TimeToBeReceived = true;

        MessageEnumerator oEnum = oMsg.GetMessageEnumerator2();
        // Expiry is measured against this one time taken at the start of the call, not against the
        // moment each message is checked.
        DateTime Now = DateTime.Now;
        DateTime EndTime = DateTime.Now + (TimeSpan.FromSeconds(intTimeOut));
        // 0 means no global lifetime, so the expiry rule falls through to TimeToBeReceived.
        int globalLifeTime = AppSetting.AsInt("tp.EventNotifications_LifetimeInSec", 0);
        // Each MoveNext can wait up to intTimeOut seconds for another message to arrive; when it
        // returns false the scan ends.
        while (oEnum.MoveNext(TimeSpan.FromSeconds(intTimeOut)))
        {
          // Check label is the one looking for
          if (oEnum.Current.Label.Split(';')[0].Trim() == strLabel)
          {
            // The message is removed with a 1 ms timeout and the loop ends at the first match, so
            // at most one message is taken per call.
            using (Message oMsgRead = oEnum.RemoveCurrent(TimeSpan.FromMilliseconds(1.0)))
            {
              // Remove the Event From the Queue
              // and return the Event Args
              eventArgs = oMsgRead.Body;
              break;
            }
          }

          try
          {

            // try and clean up the queue.
            if (bClean)
            {
              // Example: arrived at 10:00:00 with AppSpecific 30 gives 10:00:30. With AppSpecific
              // 0 and a global setting of 60, it gives 10:01:00. With both 0, it is ArrivedTime
              // plus TimeToBeReceived.
              DateTime msgLifeTime = ((oEnum.Current.AppSpecific > 0)
                                      ? oEnum.Current.ArrivedTime.Add(System.TimeSpan.FromSeconds(oEnum.Current.AppSpecific))
                                      : (globalLifeTime > 0 ? oEnum.Current.ArrivedTime.Add(System.TimeSpan.FromSeconds(globalLifeTime)) : oEnum.Current.ArrivedTime.Add(oEnum.Current.TimeToBeReceived)));
              if (Now > msgLifeTime)
              {
                // message has expired, flush it from the queue
                // note the MessageEnumerator is not supported with transactional
                // MessageQueues so by using non transactional types this might not work.
                oEnum.RemoveCurrent();
                // Continuing skips the deadline check below and goes straight to the next
                // MoveNext.
                continue;
              }

            }

          }
          catch
          {
            // ignore and continue
            continue;
          }

          // The deadline only applies when intTimeOut is positive. Because each MoveNext may wait
          // intTimeOut again, a call can run past EndTime before this check is reached.
          if ((intTimeOut > 0) && (DateTime.Now > EndTime))
          {
            break;
          }
        }
      }
      catch (MessageQueueException ex)
      {
        // This code means another reader removed the message between enumeration and removal;
        // eventArgs keeps whatever was set before.
        if (ex.MessageQueueErrorCode == MessageQueueErrorCode.MessageAlreadyReceived)
        {
          System.Diagnostics.Trace.WriteLine("Info - ReceiveEvent: The message has been received by another process.");
        }
        else
          throw;
      }
      catch (Exception ex)
      {
        // Any other failure is logged, and the method still returns eventArgs, which is null
        // unless a body was read before the failure.
        FENRIZA.AppServices.Logs.EventLog.WriteEntry(ex.ToString(), EventLogEntryType.Error);
      }
      finally
      {
        if (oMsg != null)
          oMsg.Close();
      }

      return eventArgs;
    }

    public static object Receive(string strLabel, string strQueuePath)
    {
      // Converts the library's infinite timeout into whole seconds and always cleans expired
      // messages while scanning.
      return Receive((int)MessageQueue.InfiniteTimeout.TotalSeconds, true, strQueuePath, strLabel);
    }

    /// <summary>
    /// Removes one message for each key whose value is null and stores its body under that key,
    /// changing the caller's table in place. Returns the same table when the scan finishes, or null
    /// when an exception was caught, even though some slots may already be filled. An empty table
    /// is logged as an error and returns null.
    /// </summary>
    public static Hashtable Receive(int intTimeOut, bool bClean, string strQueuePath, Hashtable keys)
    {
      bool farfromDone = false;
      MessageQueue oMsg = null;
      Hashtable ht = null;
      MessageEnumerator oEnum = null;
      int numberRemainingEvents;

      try
      {
        if (keys == null)
        {
          throw new ArgumentNullException("keys");
        }
        if (keys.Count == 0)
        {
          throw new ArgumentException("Missing the key");
        }

        // Counts still-wanted labels. If every key already has a value, the table is returned
        // without opening the queue.
        numberRemainingEvents = 0;
        foreach (object k in keys.Keys)
        {
          if (keys[k] == null)
            numberRemainingEvents++;
        }

        if (numberRemainingEvents == 0)
        {
          return keys;
        }

        oMsg = new MessageQueue(strQueuePath);
        oMsg.Formatter = new BinaryMessageFormatter();
        oMsg.MessageReadPropertyFilter.Priority = true;
        oMsg.MessageReadPropertyFilter.Label = true;
        oMsg.MessageReadPropertyFilter.AppSpecific = true;
        oMsg.MessageReadPropertyFilter.ArrivedTime = true;
        oMsg.MessageReadPropertyFilter.TimeToBeReceived = true;
        oEnum = oMsg.GetMessageEnumerator2();
        DateTime Now = DateTime.Now;
        DateTime EndTime = DateTime.Now + (TimeSpan.FromSeconds(intTimeOut));

        int globalLifeTime = AppSetting.AsInt("tp.EventNotifications_LifetimeInSec", 0);
        // farfromDone is true after a removal on the last pass. The loop then reads Current again
        // without first calling MoveNext, as the comment at the removal says.
        while (farfromDone || oEnum.MoveNext(System.TimeSpan.FromSeconds(intTimeOut)))
        {
          try
          {
            // Reset before anything can throw, so a failure while reading Current falls back to
            // MoveNext on the next pass.
            farfromDone = false;
            string label = oEnum.Current.Label.Split(';')[0].Trim();
            // Only the first message for each label is taken. Example: with keys {A: null, B:
            // obj}, a message "B;x" stays in the queue because B is already filled.
            if (keys.Contains(label) && keys[label] == null)
            {
              // Check label is the one looking for
              using (Message oMsgLabel = oEnum.RemoveCurrent(TimeSpan.FromMilliseconds(1.0)))
              {
                // Remove the Event From the Queue
                // and return the Event Args
                farfromDone = true;  // need to go back through queue so make sure the next Current is not empty
                keys[label] = oMsgLabel.Body;
                // Stops as soon as the last null slot is filled.
                if ((--numberRemainingEvents) == 0)
                  break;
              }
            }
          }
          catch (Exception ex)
          {
            FENRIZA.AppServices.Logs.EventLog.WriteEntry(ex.ToString(), EventLogEntryType.Error);
            continue;
          }

          // try and clean up the queue.
          if (bClean && !farfromDone)
          {
            try
            {
              DateTime msgLifeTime = ((oEnum.Current.AppSpecific > 0)
                                      ? oEnum.Current.ArrivedTime.Add(System.TimeSpan.FromSeconds(oEnum.Current.AppSpecific))
                                      : (globalLifeTime > 0 ? oEnum.Current.ArrivedTime.Add(System.TimeSpan.FromSeconds(globalLifeTime)) : oEnum.Current.ArrivedTime.Add(oEnum.Current.TimeToBeReceived)));
              if (Now > msgLifeTime)
              {
                // message has expired, flush it from the queue
                // note the MessageEnumerator is not supported with transactional
                // MessageQueues so by using non transactional types this might not work.
                oEnum.RemoveCurrent(TimeSpan.FromMilliseconds(1.0));
                // Same as after a match: the next pass reads Current without calling MoveNext.
                farfromDone = true;
                continue;
              }
            }
            catch (Exception ex)
            {
              FENRIZA.AppServices.Logs.EventLog.WriteEntry(ex.ToString(), EventLogEntryType.Error);
              continue;
            }
          }

          // With intTimeOut 0, EndTime equals the call time, so this check is skipped. The loop
          // then runs until MoveNext returns false or all slots are filled.
          if ((intTimeOut > 0) && (DateTime.Now >= EndTime))
          {
            break;
          }
        }

        // ht is only set when the loop ends without a caught exception; otherwise the method
        // returns null.
        ht = keys;
      }
      catch (MessageQueueException ex)
      {
        if(ex.MessageQueueErrorCode == MessageQueueErrorCode.MessageAlreadyReceived)
        {
          System.Diagnostics.Trace.WriteLine("Info - ReceiveEvent: The message has been received by another process.");
        }
        else
          throw;
      }
      catch (Exception ex)
      {
        FENRIZA.AppServices.Logs.EventLog.WriteEntry(ex.ToString(), System.Diagnostics.EventLogEntryType.Error);
      }
      finally
      {
        if (oMsg != null)
          oMsg.Close();
        if (oEnum != null)
          oEnum.Close();
      }

      // Recounts the unfilled slots after the queue is closed, from the table as it now stands.
      numberRemainingEvents = 0;
      foreach (object k in keys.Keys)
      {
        if (keys[k] == null)
          numberRemainingEvents++;
      }
      if (numberRemainingEvents != 0)
      {
        string.Format(CultureInfo.CurrentUICulture, "MsgEvent Notification at  '{0}' in process [#events = {1} of {2}]", strQueuePath, numberRemainingEvents, keys.Count);
      }
      else
      {
        string.Format(CultureInfo.CurrentUICulture, "MsgEvent Notification at '{0}' is Done [#events = {1}]", strQueuePath, keys.Count);
      }

      return ht;
    }

    /// <summary>
    /// Works like the Hashtable Receive but leaves matching messages in the queue, copying only
    /// their bodies into the table. Removal on this path happens only through expiry cleanup when
    /// bClean is true. Returns the table, or null if an exception was caught.
    /// </summary>
    public static Hashtable Peek(int intTimeOut, bool bClean, string strQueuePath, Hashtable keys)
    {
      bool farfromDone = false;
      MessageQueue oMsg = null;
      Hashtable ht = null;
      MessageEnumerator oEnum = null;
      int numberRemainingEvents;

      try
      {
        if (keys == null)
        {
          throw new ArgumentNullException("keys");
        }
        if (keys.Count == 0)
        {
          throw new ArgumentException("Missing the key");
        }

        numberRemainingEvents = 0;
        foreach (object k in keys.Keys)
        {
          if (keys[k] == null)
            numberRemainingEvents++;
        }

        if (numberRemainingEvents == 0)
          return keys;

        oMsg = new MessageQueue(strQueuePath);
        oMsg.Formatter = new BinaryMessageFormatter();
        oMsg.MessageReadPropertyFilter.Priority = true;
        oMsg.MessageReadPropertyFilter.Label = true;
        oMsg.MessageReadPropertyFilter.AppSpecific = true;
        oMsg.MessageReadPropertyFilter.ArrivedTime = true;
        oMsg.MessageReadPropertyFilter.TimeToBeReceived = true;
        oEnum = oMsg.GetMessageEnumerator2();
        DateTime Now = DateTime.Now;
        DateTime EndTime = DateTime.Now + (TimeSpan.FromSeconds(intTimeOut));

        int globalLifeTime = AppSetting.AsInt("tp.EventNotifications_LifetimeInSec", 0);

        while (farfromDone || oEnum.MoveNext(System.TimeSpan.FromSeconds(intTimeOut)))
        {
          try
          {
            farfromDone = false;
            string label = oEnum.Current.Label.Split(';')[0].Trim();
            // Each label is filled from the first matching message seen, and later duplicates are
            // passed over.
            if (keys.Contains(label) && keys[label] == null)
            {
              // Check label is the one looking for
              keys[label] = oEnum.Current.Body;
              if (--numberRemainingEvents == 0)
              {
                // Leave message in queue to be removed by other processes
                break;
              }
            }
          }
          catch
          {
            // A failure on one message is swallowed and the scan moves to the next message.
            continue;
          }

          // remove expired event messages from queue. 
          if (bClean && !farfromDone)
          {
            try
            {
              DateTime msgLifeTime = ((oEnum.Current.AppSpecific > 0)
                                      ? oEnum.Current.ArrivedTime.Add(System.TimeSpan.FromSeconds(oEnum.Current.AppSpecific))
                                      : (globalLifeTime > 0 ? oEnum.Current.ArrivedTime.Add(System.TimeSpan.FromSeconds(globalLifeTime)) : oEnum.Current.ArrivedTime.Add(oEnum.Current.TimeToBeReceived)));
              if (Now > msgLifeTime)
              {
                // message has expired, flush it from the queue
                // note the MessageEnumerator is not supported with transactional
                // MessageQueues so by using non transactional types this might not work.
                oEnum.RemoveCurrent(TimeSpan.FromMilliseconds(1.0));
                // After an expired message is removed, the next pass reads Current again without
                // calling MoveNext.
                farfromDone = true;
                continue;
              }
            }
            catch
            {
              // ignore and continue
              continue;
            }
          }

          // Uses >= 0 here. With intTimeOut 0, EndTime is the call time, so the scan stops after
          // the first message that reaches this check.
          if ((intTimeOut >= 0) && (DateTime.Now >= EndTime))
          {
            break;
          }
        }

        ht = keys;
      }
      catch (MessageQueueException ex)
      {
        if(ex.MessageQueueErrorCode == MessageQueueErrorCode.MessageAlreadyReceived)
        {
          System.Diagnostics.Trace.WriteLine("Info - PeekEvent: The message has been received by another process.");
        }
        else
          throw;
      }
      catch (Exception ex)
      {
        FENRIZA.AppServices.Logs.EventLog.WriteEntry(ex.ToString(), System.Diagnostics.EventLogEntryType.Error);
      }
      finally
      {
        if (oMsg != null)
          oMsg.Close();
        if (oEnum != null)
          oEnum.Close();
      }

      return ht;
    }

    /// <summary>
    /// Removes every message in the queue and returns how many were removed. On a failure the error
    /// is logged and the count so far is returned.
    /// </summary>
    public static int ClearAll(string strQueuePath)
    {
      MessageQueue oMsg = null;
      int removedCount = 0;
      try
      {
        oMsg = new MessageQueue(strQueuePath);
        MessageEnumerator oEnum = oMsg.GetMessageEnumerator2();       // message enum does not support transaction queues
        while (oEnum.MoveNext())
        {
          oEnum.RemoveCurrent();
          removedCount++;
        }
      }
      catch (Exception ex)
      {
        FENRIZA.AppServices.Logs.EventLog.WriteEntry(ex.ToString(), System.Diagnostics.EventLogEntryType.Error);
      }
      finally
      {
        if (oMsg != null)
          oMsg.Close();
      }
      return removedCount;
    }

    /// <summary>
    /// Removes messages whose expiry, computed by the same rule as the receive methods, is earlier
    /// than the call time. Returns how many were removed. Errors are logged and the partial count
    /// is returned.
    /// </summary>
    public static int ClearOld(string strQueuePath)
    {
      MessageQueue oMsg = null;
      int removedCount = 0;
      try
      {
        oMsg = new MessageQueue(strQueuePath);
        // Only these three header properties are read, which is all the expiry rule needs; no
        // formatter is set because bodies are never read.
        oMsg.MessageReadPropertyFilter.ArrivedTime = true;
        oMsg.MessageReadPropertyFilter.AppSpecific = true;
        oMsg.MessageReadPropertyFilter.TimeToBeReceived = true;
        MessageEnumerator oEnum = oMsg.GetMessageEnumerator2();       // message enum does not support transaction queues
        DateTime Now = DateTime.Now;
        int globalLifeTime = AppSetting.AsInt("tp.EventNotifications_LifetimeInSec", 0);
        while (oEnum.MoveNext())
        {
          DateTime msgLifeTime = ((oEnum.Current.AppSpecific > 0)
                                  ? oEnum.Current.ArrivedTime.Add(System.TimeSpan.FromSeconds(oEnum.Current.AppSpecific))
                                  : (globalLifeTime > 0 ? oEnum.Current.ArrivedTime.Add(System.TimeSpan.FromSeconds(globalLifeTime)) : oEnum.Current.ArrivedTime.Add(oEnum.Current.TimeToBeReceived)));
          if (Now > msgLifeTime)
          {
            oEnum.RemoveCurrent();
            removedCount++;
          }
        }
      }
      catch (Exception ex)
      {
        FENRIZA.AppServices.Logs.EventLog.WriteEntry(ex.ToString(), System.Diagnostics.EventLogEntryType.Error);
      }
      finally
      {
        if (oMsg != null)
          oMsg.Close();
      }
      return removedCount;
    }


  }

}
