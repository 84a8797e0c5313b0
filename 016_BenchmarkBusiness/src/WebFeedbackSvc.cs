/*
 * Emails user feedback. SendFeedback logs the request and builds a subject and a plain-text body
 * from the WebFeedback fields. It sends them with Send.Message, using the host, port, credentials
 * and TLS flag carried on the feedback object, and reports the outcome as a bool.
 */
using Benchmark.Core;
using FENRIZA.AppServices.Email;
using System;
using System.Collections.Generic;
using System.Text;
using Benchmark.Business;

namespace Benchmark.Business
{
    public class WebFeedbackSvc : BaseBusiness
    {
        public WebFeedbackSvc(ConnectionInfo connection, IUser user, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
        }

        public bool SendFeedback(WebFeedback feedback)
        {
            // Unlike the other business classes, the entry comes from CreateLogEntry. It is still
            // written before the send and updated afterwards.
            LogEntry log = CreateLogEntry("SEND WEB FEEDBACK");
            log.AddParam("Feedback Type", feedback.FeedbackType);
            log.AddParam("Feedback From", !string.IsNullOrEmpty(feedback.Name) ? feedback.Name : User.DisplayName);
            log.AddParam("Feedback Message", feedback.Feedback);
            WriteLogEntry(log, false);
            try
            {
                // Falls back to the signed-in user's DisplayName when no name is given, the same
                // value logged as Feedback From.
                string displayname = !string.IsNullOrEmpty(feedback.Name) ? feedback.Name : User.DisplayName;
                string from = feedback.FromEmail;
                string sendto = "Feedback<" + feedback.FeedbackEmail + ">";
                string subject = "Application " + feedback.FeedbackType;
                StringBuilder msg = new StringBuilder();
                msg.Append(displayname);
                // Only the exact, case-sensitive type Issue gets the issue wording. Any other
                // type, null included, is worded as a suggestion.
                msg.Append(feedback.FeedbackType == "Issue" ? " is reporting an issue.\n\n" : " has a suggestion.\n\n");
                if(!string.IsNullOrEmpty(feedback.Email))
                {
                    msg.Append("Email address: " + feedback.Email + "\n\n");
                }
                msg.Append(feedback.Feedback);
                Send.Message(feedback.Host, feedback.Port, feedback.User, feedback.Password, feedback.Domain,
                    from, sendto, subject, msg.ToString(), new string[] { }, feedback.UseTLS, feedback.Email);
                log.ActionResult = "SUCCESS";
                log.Result = "Successfully sent feedback";
                return true;
            }
            catch (Exception ex)
            {
                // Errors are not rethrown: the caller sees false, and the details are kept in the
                // log entry.
                log.ActionResult = "ERROR";
                log.Result = "";
                log.ErrorInfo = ex.ToString();
                return false;
            }
            finally
            {
                UpdateLogEntry(log, false);
            }
        }
    }
}
