/*
 * Builds the recent-activity counts. The constructor loads the document totals for the default
 * party and then the overdue pending count. Both need the "WebDocumentRoutingAccess" right;
 * without it they fall back to an empty totals object and zero.
 */
using System.ComponentModel;
using System.Configuration;
using Benchmark.Core;

namespace BenchmarkWeb.Models
{
    public class RecentActivity
    {
        public RecentActivity()
        {
            this.TotalCount = GetTotalCount(0);
            this.SetPendingDueDates();
        }

        /// <summary>
        /// partyID 0 means "pick for me": the web user's default judge if one is set, otherwise the
        /// current user's own party. Any other value is used as given.
        /// </summary>
        public static RecentActivityDocuments GetTotalCount(int partyID)
        {
            if (Application.Current.User.CanAccess("WebDocumentRoutingAccess"))
            {
                if (partyID == 0)
                {
                    if (Application.WebUser.DefaultJudge != null)
                        partyID = Application.WebUser.DefaultJudge.PartyId;
                    else
                        partyID = Application.Current.User.PartyId;
                }

                return Application.DataAccess.GetRecentActivityService().GetRecentActivityDocuments(partyID);
            }

            // Without the access right the caller still gets a non-null, empty result.
            return new RecentActivityDocuments();
        }

        private void SetPendingDueDates()
        {
            if (Application.Current.User.CanAccess("WebDocumentRoutingAccess"))
            {
                AppSettingsReader reader = new AppSettingsReader();
                reader.GetValue("PendingDueDatesRange", typeof(int));

                this.PendingDueDates = Application.DataAccess.GetCourtCaseService().GetPendingDocumentsOverDueCount();
            }
            else
            {
                this.PendingDueDates = 0;
            }

            // The flag follows the count, so zero hides the overdue indicator.
            this.ShowPendingDueDates = this.PendingDueDates > 0;
        }

        public RecentActivityDocuments TotalCount { get; set; }

        [DefaultValue(0)]
        public int Notifications { get; set; }

        [DefaultValue(0)]
        public int PendingDueDates { get; set; }

        /// <summary>
        /// Neither this flag nor ShowNotifications or Notifications is set by this class.
        /// </summary>
        [DefaultValue(false)]
        public bool ShowDocuments { get; set; }

        [DefaultValue(false)]
        public bool ShowNotifications { get; set; }

        [DefaultValue(false)]
        public bool ShowPendingDueDates { get; set; }
    }
}
