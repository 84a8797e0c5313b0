/*
 * Adds the remaining IUser members to CurrentUser for the service. Rights are answered by
 * Me.CanAccess with right names built from fixed prefixes plus the court and case type codes. Web
 * roles and signature access come from Benchmark.Business services built through
 * BenchmarkServices.Get. The two VOR image checks share one helper, which first admits a user
 * involved in the case who holds the self-images right.
 */
using System.Linq;
using Benchmark.Core;

namespace BMCMS
{
    /// <summary>
    /// The IUser members that the Benchmark.Core user interface gained after CurrentUser.Core.cs was
    /// written: rights are asked of the business user (Me) like the rest of the class; the service
    /// has no web session, so there is no session state to clear.
    /// </summary>
    public partial class CurrentUser
    {
        public CourtStaffs ActiveJudges
        {
            get { return Me.GetActiveJudges(); }
        }

        public WebRoles WebRoles
        {
            // Each read builds a new WebRole service through BenchmarkServices.Get, so nothing is
            // kept between reads.
            get { return DependencyInjection.BenchmarkServices.Get<Benchmark.Business.WebRole>(BusinessActions.GetConnection(), this).GetWebRightsForUser(); }
        }

        public DocumentTemplateAccesses SignatureAccess
        {
            get { return DependencyInjection.BenchmarkServices.Get<Benchmark.Business.Settings>(BusinessActions.GetConnection(), this).GetCurrentDocumentTemplateAccess(PartyId); }
        }

        public string RoleName { get; set; }

        public bool DisplayDisposedEventsOnCalendar { get; set; }

        public int ParentId { get; set; }

        public int RoleTypeID { get; set; }

        public bool CasePartyAccessHideFromWeb
        {
            get { return Me.CanAccess("CasePartyAccessHideFromWeb"); }
        }

        public bool ViewEditProsecutorNote
        {
            get { return Me.CanAccess("ViewEditProsecutorNote"); }
        }

        /// <summary>With a case type, both the court-type and the case-type right are required.</summary>
        bool IUser.WebViewSelfImagesOnly(string courtTypeCode, string caseTypeCode)
        {
            // Example: court type "CV" and case type "SC" need both
            // WebViewSelfImagesOnly_CourtType_CV and WebViewSelfImagesOnly_CaseType_SC; a blank or
            // whitespace case type needs only the court-type right.
            if (!string.IsNullOrWhiteSpace(caseTypeCode))
                return Me.CanAccess("WebViewSelfImagesOnly_CourtType_" + courtTypeCode) && Me.CanAccess("WebViewSelfImagesOnly_CaseType_" + caseTypeCode);
            return Me.CanAccess("WebViewSelfImagesOnly_CourtType_" + courtTypeCode);
        }

        public bool CanAccessViewVORImages(string courtTypeCode, string caseTypeCode, bool involvedInCase)
        {
            return CanAccessVORImages("ViewVORImages_", courtTypeCode, caseTypeCode, involvedInCase);
        }

        public bool CanAccessRequestVORImages(string courtTypeCode, string caseTypeCode, bool involvedInCase)
        {
            return CanAccessVORImages("RequestVORImages_", courtTypeCode, caseTypeCode, involvedInCase);
        }

        private bool CanAccessVORImages(string rightPrefix, string courtTypeCode, string caseTypeCode, bool involvedInCase)
        {
            // The cast to IUser is needed because WebViewSelfImagesOnly is implemented explicitly.
            // The self-images right grants access only when involvedInCase is true; otherwise the
            // prefixed rights decide, for example ViewVORImages_CV together with
            // ViewVORImages_CaseType_SC.
            if (involvedInCase && ((IUser)this).WebViewSelfImagesOnly(courtTypeCode, caseTypeCode))
                return true;
            if (!string.IsNullOrWhiteSpace(caseTypeCode))
                return Me.CanAccess(rightPrefix + courtTypeCode) && Me.CanAccess(rightPrefix + "CaseType_" + caseTypeCode);
            return Me.CanAccess(rightPrefix + courtTypeCode);
        }

        public bool CanEFileOnExistingCaseForCourtType(string courtType)
        {
            // This needs a court type with AllowEFile whose code matches regardless of case under
            // the current culture, and eFileDocuments must also be true; a null CourtTypes gives
            // false.
            return CourtTypes != null && CourtTypes.Any(x => x.AllowEFile &&
                       string.Compare(x.CourtType, courtType, System.StringComparison.CurrentCultureIgnoreCase) == 0) &&
                   eFileDocuments;
        }

        public void ClearPreviousSession()
        {
            // Only _bUser is reset, so the next read through it starts afresh.
            _bUser = null;
        }

        public bool CanViewImagesWithoutWatermark()
        {
            // The check is inverted: holding WebDisallowWatermarkFreeImage means images must keep
            // the watermark.
            return !Me.CanAccess("WebDisallowWatermarkFreeImage");
        }
    }
}
