/*
 * Abstract base for document rows (in-court and package documents). It holds the case, routing,
 * review and signing state, plus per-row visibility flags. Several string properties are computed
 * from stored values: dates in fixed formats, tooltips, a due-date colour and an HTML badge. Their
 * setters are empty, so an assigned value is dropped and the getter always recomputes from the
 * underlying fields. The constructor turns on only the sign, reject and set-work-queue flags;
 * every other visibility flag starts false.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web;

namespace BenchmarkWeb.Models.Documents
{
    public abstract class BaseCaseDocument
    {
        [DataMember]
        public int WorkQueueOrder { get; set; }

        [DataMember]
        public string DateS
        {
            get
            {
                if (this.Date > DateTime.MinValue)
                {
                    return this.Date.ToString("MM/dd/yyyy hh:mm tt");
                }
                else
                {
                    return "";
                }
            }
            set { }
        }

        [DataMember]
        public Boolean Checked { get; set; }

        [DataMember]
        public string CheckedColumn { get; set; }

        [DataMember]
        public string FollowUpColumn { get; set; }

        [DataMember]
        public int CaseID { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public string CaseNumberS { get; set; }

        [DataMember]
        public Boolean Annotation { get; set; }

        [DataMember]
        public string ServiceSentBy { get; set; }

        [DataMember]
        public DateTime ServiceSentDate { get; set; }

        [DataMember]
        public Boolean ServiceSent
        {
            get { return !String.IsNullOrWhiteSpace(ServiceSentBy); }
            set { }
        }

        [DataMember]
        public String ServiceSentIcon
        {
            get
            {
                if (!ServiceSent) return "";

                return "<span class='badge badge-important'><i class='icon-check icon-fixed-width'></i>"+HttpUtility.HtmlEncode(ServiceSentBy)+"</span>"+ServiceSentDate.ToString("MM/dd/yyyy");
            }
            set { }
        }

        [DataMember]
        public bool? Unopposed { get; set; }

        [DataMember]
        public string UnopposedS
        {
            get
            {
                if (!Unopposed.HasValue) return "";

                return (!Unopposed.Value)?"Opposed":"Unopposed";
            }
            set { }
        }

        [DataMember]
        public DateTime Date { get; set; }

        [DataMember]
        public int ID { get; set; }

        [DataMember]
        public int SourceID { get; set; }

        [DataMember]
        public Boolean IsSelected { get; set; }

        [DataMember]
        public string Subject { get; set; }

        [DataMember]
        public DocumentType Type { get; set; }

        [DataMember]
        public string ActionType { get; set; }

        [DataMember]
        public DateTime ActionTypeDate { get; set; }

        [DataMember]
        public string ActionTypeParty { get; set; }

        [DataMember]
        public string ActionTypeDateS
        {
            get
            {
                if (this.ActionTypeDate > DateTime.MinValue)
                {
                    return this.ActionTypeDate.ToString("MM/dd/yyyy");
                }
                else
                {
                    return "";
                }
            }
            set { }
        }

        [DataMember]
        public string DefendantName { get; set; }

        [DataMember]
        public string AttorneyName { get; set; }

        [DataMember]
        public Boolean RejectVisibility { get; set; }

        [DataMember]
        public Boolean ReviewVisibility { get; set; }

        [DataMember]
        public Boolean SignVisibility { get; set; }

        [DataMember]
        public Boolean DeleteVisibility { get; set; }

        [DataMember]
        public Boolean EmailVisibility { get; set; }

        [DataMember]
        public Boolean UnSignVisibility { get; set; }

        [DataMember]
        public Boolean UnRejectVisibility { get; set; }

        [DataMember]
        public Boolean ActionVisibility { get; set; }

        [DataMember]
        public Boolean SetWorkQueueVisibility { get; set; }

        [DataMember]
        public Boolean CommentsVisibility { get; set; }

        [DataMember]
        public string CommentsText { get; set; }

        [DataMember]
        public int CommentCount { get; set; }

        [DataMember]
        public Boolean ForwardVisibility { get; set; }

        [DataMember]
        public Boolean AddAttachmentVisibility { get; set; }

        [DataMember]
        public Boolean EditVisibility { get; set; }

        [DataMember]
        public DateTime? ActionRequiredByDate { get; set; }

        [DataMember]
        public string ActionRequiredByDateS
        {
            get
            {
                if (this.ActionRequiredByDate == null)
                    return "";
                else
                    return this.ActionRequiredByDate.Value.ToString("MM/dd/yyyy");
            }
            set
            { }
        }

        [DataMember]
        public string DueDateColor
        {
            get
            {
                string value = "Black";

                if (this.ActionRequiredByDate != null)
                {
                    // The cut-off keeps the current time of day, so a deadline on the cut-off day
                    // is compared with time included.
                    DateTime dueDate = DateTime.Now.AddDays(6);

                    // A cut-off on a weekend moves two days later: Saturday goes to Monday, Sunday
                    // to Tuesday. For example, on a Monday, now plus 6 is Sunday, so the cut-off
                    // becomes Tuesday.
                    if (dueDate.DayOfWeek.Equals(DayOfWeek.Saturday) || dueDate.DayOfWeek.Equals(DayOfWeek.Sunday))
                    {
                        dueDate = dueDate.AddDays(2);
                    }

                    // Past-due deadlines are also earlier than the cut-off, so they show Red too.
                    if (this.ActionRequiredByDate.Value < dueDate)
                    {
                        value = "Red";
                    }

                }
                return value;
            }
            set { }
        }

        [DataMember]
        public bool DocumentTemplateList { get; set; }

        [DataMember]
        public bool DocumentTemplate { get; set; }

        [DataMember]
        public bool IsWord { get; set; }

        [DataMember]
        public bool DocumentTemplateNoSignature { get; set; }

        [DataMember]
        public Boolean? FollowUp { get; set; }

        [DataMember]
        public Boolean Reviewed { get; set; }

        [DataMember]
        public string FollowUpToolTip
        {
            get
            {
                string toolTip = "Click to Flag for Follow Up";
                if (FollowUp != null)
                {
                    if (FollowUp.Value)
                        toolTip = "Click to Mark Complete";
                    else
                        toolTip = "Click to Clear";
                }

                return toolTip;
            }
            set
            {
            }
        }

        [DataMember]
        public string ReviewToolTip
        {
            get
            {
                if (!Reviewed)
                    return "Click to Mark Item Reviewed";
                else
                    return "Reviewed Ready for Signature";
            }
            set
            {
            }
        }

        [DataMember]
        public List<string> LinkedDocuments { get; set; } = new List<string>();

        [DataMember]
        public string WorkQueueTypeDescription { get; set; }

        [DataMember]
        public Boolean PromptEmail { get; set; }

        [DataMember]
        public int WorkQueueTypeID { get; set; }

        [DataMember]
        public string SentBy { get; set; }
        [DataMember]
        public String RejectReason { get; set; }
        [DataMember]
        public DateTime? RejectDate { get; set; }
        [DataMember]
        public String RejectDateS { get; set; }
        [DataMember]
        public String FilingResponse { get; set; }

        /// <summary>
        /// Only these four members get non-default values; everything else keeps its type's
        /// default.
        /// </summary>
        public BaseCaseDocument()
        {
            this.CommentsText = "Comments";
            this.SetWorkQueueVisibility = true;
            this.SignVisibility = true;
            this.RejectVisibility = true;
        }

        [DataMember]
        public string digest { get; set; }
        [DataMember]
        public string packagedigest { get; set; }
        [DataMember]
        public string casedigest { get; set; }
        [DataMember]
        public string RequestID { get; set; }
    }

    

}
