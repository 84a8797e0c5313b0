using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// A feedback message from the web site and the mail server it is sent through (the
    /// SmtpConfig members). FeedbackType "Issue" marks an issue, any other value a suggestion.
    /// </summary>
    [Serializable]
    [DataContract]
    public class WebFeedback : SmtpConfig
    {
        [DataMember]
        public string FeedbackType { get; set; }
        /// <summary>
        /// The sender's name; blank means the signed-in user's display name.
        /// </summary>
        [DataMember]
        public string Name { get; set; }
        /// <summary>
        /// The sender's own address, added to the message body when given.
        /// </summary>
        [DataMember]
        public string Email { get; set; }
        [DataMember]
        public string Feedback { get; set; }
        /// <summary>
        /// The From address of the mail.
        /// </summary>
        [DataMember]
        public string FromEmail { get; set; }
        /// <summary>
        /// The address the feedback goes to.
        /// </summary>
        [DataMember]
        public string FeedbackEmail { get; set; }
    }
}
