using System;
using System.Runtime.Serialization;
using System.Collections.Generic;
using System.Web;
using System.Linq;
// using Benchmark.Com.Classes; (declared nowhere in the suite)
namespace Benchmark.Core
{
    /// <summary>
    /// Holds one user's profile and access rights for the portal. Members without DataMember, such
    /// as UserRoleId, WebOnlinePayment and SignatureAccess, are not carried when this object is
    /// exchanged through the data contract serializer. Request-related members (ApplicationPath,
    /// RawUrl, SessionId, Url, UrlReferrer, UserAgent and the host values) always return an empty
    /// string, and LogInfo always returns true.
    /// </summary>
    [Serializable]
    [DataContract]
    public class User : BaseItem<User>, IUser
    {
        /// <summary>
        /// Never assigned in this class, so UploadPath is always empty.
        /// </summary>
        private string uploadPath = "";

        #region IUser Members

        /// <summary>
        /// Gets or sets the user role id.
        /// </summary>
        /// <value>The user role id.</value>
        public int UserRoleId { get; set; }

        /// <summary>
        /// Gets the application path
        /// </summary>
        /// <value>The application path.</value>
        public string ApplicationPath => string.Empty;

        /// <summary>
        /// Gets or sets a value indicating whether [case list access].
        /// </summary>
        /// <value><c>true</c> if [case list access]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool CaseListAccess { get; set; }

        /// <summary>
        /// Gets a value indicating whether heavy logging enabled
        /// </summary>
        /// <value><c>true</c> if [log info]; otherwise, <c>false</c>.</value>
        public bool LogInfo => true;

        /// <summary>
        /// Gets or sets the case types.
        /// </summary>
        /// <value>The case types.</value>
        [DataMember]
        public CourtCaseTypes CaseTypes { get; set; }

        /// <summary>
        /// List of Court Types like Criminal/Civil/Infraction etc
        /// </summary>
        /// <value>The divisions to search.</value>
        [DataMember]
        public List<string> SearchColumns { get; set; }

        /// <summary>
        /// Gets or sets all division ids the user has access to
        /// </summary>
        /// <value>The divisions.</value>
        [DataMember]
        public Divisions Divisions { get; set; }

        /// <summary>
        /// Gets or sets the web roles of the user.
        /// </summary>
        [DataMember]
        public WebRoles WebRoles { get; set; }

        /// <summary>
        /// Gets or sets the statutes.
        /// </summary>
        /// <value>The statutes.</value>
        [DataMember]
        public Statutes Statutes { get; set; }

        /// <summary>
        /// Gets or sets the court type ids.
        /// </summary>
        /// <value>The court type ids.</value>
        [DataMember]
        public CourtCaseCourtTypes CourtTypes { get; set; }

        /// <summary>
        /// Gets or sets the display name.
        /// </summary>
        /// <value>The display name.</value>
        [DataMember]
        public string DisplayName { get; set; }

        /// <summary>
        /// Gets or sets the user password.
        /// </summary>
        /// <value>The user password.</value>
        [DataMember]
        public string UserPassword { get; set; }

        /// <summary>
        /// Gets or sets the user login.
        /// </summary>
        /// <value>The user login.</value>
        [DataMember]
        public string UserLogin { get; set; }

        /// <summary>
        /// Gets or sets the user GUID.
        /// </summary>
        /// <value>The user GUID.</value>
        [DataMember]
        public int UserGuid { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether ... [web file documents].
        /// </summary>
        /// <value><c>true</c> if ... [web file documents]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool eFileDocuments { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether ... [web file existing case].
        /// </summary>
        /// <value><c>true</c> if ... [web file existing case]; otherwise, <c>false</c>.</value>
        [DataMember(EmitDefaultValue = true)]
        public bool eFileExistingCase { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether ... [web file existing case not involved].
        /// </summary>
        /// <value><c>true</c> if ... [web file existing case not involved]; otherwise, <c>false</c>.</value>
        [DataMember(EmitDefaultValue = true)]
        public bool eFileExistingCaseNotInvolved { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether ... [web file new case].
        /// </summary>
        /// <value><c>true</c> if ... [web file new case]; otherwise, <c>false</c>.</value>
        [DataMember(EmitDefaultValue = true)]
        public bool eFileNewCase { get; set; }

        /// <summary>
        /// Gets a value indicating whether this instance is anonymous.
        /// </summary>
        /// <value><c>true</c> if this instance is anonymous; otherwise, <c>false</c>.</value>
        [DataMember(EmitDefaultValue = true)]
        public bool IsAnonymous => PartyId <= 0;

        /// <summary>
        /// Gets or sets a value indicating whether this instance is judge.
        /// </summary>
        /// <value><c>true</c> if this instance is judge; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool IsJudge { get; set; }

        /// <summary>
        /// Gets or sets the party id.
        /// </summary>
        /// <value>The party id.</value>
        [DataMember(EmitDefaultValue = true)]
        public int PartyId { get; set; }

        /// <summary>
        /// No DataMember, so this flag does not survive data contract serialization.
        /// </summary>
        public bool WebOnlinePayment { get; set; }

        /// <summary>
        /// The remaining data members below keep their own names in the contract. Renaming them
        /// changes the serialized field names.
        /// </summary>
        [DataMember]
        public string PrimaryPartyType { get; set; }

        [DataMember]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Gets the raw URL.
        /// </summary>
        /// <value>The raw URL.</value>
        public string RawUrl => string.Empty;

        /// <summary>
        /// Gets the session Id.
        /// </summary>
        /// <value>The session Id.</value>
        public string SessionId => string.Empty;

        /// <summary>
        /// Gets the path to the upload directory
        /// </summary>
        /// <value>The application path.</value>
        public string UploadPath => uploadPath;

        /// <summary>
        /// Gets the URL.
        /// </summary>
        /// <value>The URL.</value>
        public string Url => string.Empty;

        /// <summary>
        /// Gets the URL referrer.
        /// </summary>
        /// <value>The URL referrer.</value>
        public string UrlReferrer => string.Empty;

        /// <summary>
        /// Gets or sets a value indicating whether [display disposed events on calendar].
        /// </summary>
        /// <value><c>true</c> if [display disposed events on calendar]; otherwise, <c>false</c>.</value>
        public bool DisplayDisposedEventsOnCalendar { get; set; }

        /// <summary>
        /// Gets the user agent.
        /// </summary>
        /// <value>The user agent.</value>
        public string UserAgent => string.Empty;

        /// <summary>
        /// Gets the user host address.
        /// </summary>
        /// <value>The user host address.</value>
        public string UserHostAddress => string.Empty;

        /// <summary>
        /// Gets the name of the user host.
        /// </summary>
        /// <value>The name of the user host.</value>
        public string UserHostName => string.Empty;

        /// <summary>
        /// Gets or sets a value indicating whether [view case marked hidden from web].
        /// </summary>
        /// <value><c>true</c> if [view case marked hidden from web]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool ViewCaseMarkedHideFromWeb { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web case party access hide from web].
        /// </summary>
        /// <value><c>true</c> if [web case party access hide from web]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool CasePartyAccessHideFromWeb { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [view edit court note].
        /// </summary>
        /// <value><c>true</c> if [view edit court note]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool ViewEditCourtNote { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [view edit prosecutor note].
        /// </summary>
        /// <value><c>true</c> if [view edit prosecutor note]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool ViewEditProsecutorNote { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [view edit judge note].
        /// </summary>
        /// <value><c>true</c> if [view edit judge note]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool ViewEditJudgeNote { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [view edit private notes].
        /// </summary>
        /// <value><c>true</c> if [view edit private notes]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool ViewEditPrivateNote { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web case notes access].
        /// </summary>
        /// <value><c>true</c> if [web case notes access]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebCaseNotesAccess { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web case party access].
        /// </summary>
        /// <value><c>true</c> if [web case party access]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebCasePartyAccess { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web search juvenile].
        /// </summary>
        /// <value><c>true</c> if [web search juvenile]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebSearchJuvenile { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view additional addresses].
        /// </summary>
        /// <value><c>true</c> if [web view additional addresses]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewAdditionalAddresses { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view additional names].
        /// </summary>
        /// <value><c>true</c> if [web view additional names]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewAdditionalNames { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view address].
        /// </summary>
        /// <value><c>true</c> if [web view address]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewAddress { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view all juvenile detail].
        /// </summary>
        /// <value><c>true</c> if [web view all juvenile detail]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewAllJuvenileDetail { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view case file requests].
        /// </summary>
        /// <value><c>true</c> if [web view case file requests]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewCaseFileRequests { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view charge reopens].
        /// </summary>
        /// <value><c>true</c> if [web view charge reopens]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewChargeReopens { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view charges dispositions].
        /// </summary>
        /// <value><c>true</c> if [web view charges dispositions]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewChargesDispositions { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view court appointed only].
        /// </summary>
        /// <value><c>true</c> if [web view court appointed only]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewCourtAppointedOnly { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view DOB].
        /// </summary>
        /// <value><c>true</c> if [web view DOB]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewDOB { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view driver license number].
        /// </summary>
        /// <value><c>true</c> if [web view driver license number]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewDriverLicenseNumber { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view eye color].
        /// </summary>
        /// <value><c>true</c> if [web view eye color]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewEyeColor { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view fees assessments].
        /// </summary>
        /// <value><c>true</c> if [web view fees assessments]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewFeesAssessments { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view hair color].
        /// </summary>
        /// <value><c>true</c> if [web view hair color]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewHairColor { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view height].
        /// </summary>
        /// <value><c>true</c> if [web view height]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewHeight { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view hidden dockets].
        /// </summary>
        /// <value><c>true</c> if [web view hidden dockets]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewHiddenDockets { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view hidden pages].
        /// </summary>
        /// <value><c>true</c> if [web view hidden pages]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewHiddenPages { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view images always].
        /// </summary>
        /// <value><c>true</c> if [web view images always]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewImagesAlways { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view mug shot].
        /// </summary>
        /// <value><c>true</c> if [web view mug shot]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewMugShot { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view original images].
        /// </summary>
        /// <value><c>true</c> if [web view original images]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewOriginalImages { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view other].
        /// </summary>
        /// <value><c>true</c> if [web view other]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewOther { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view phone number].
        /// </summary>
        /// <value><c>true</c> if [web view phone number]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewPhoneNumber { get; set; }

        /// <summary>
        /// Determines whether [web view self images only] for the specified court type and case type.
        /// </summary>
        /// <param name="courtTypeCode">The court type code.</param>
        /// <param name="caseTypeCode">The case type code.</param>
        /// <returns><c>true</c> if [web view self images only]; otherwise, <c>false</c>.</returns>
        public bool WebViewSelfImagesOnly(string courtTypeCode, string caseTypeCode)
        {
            // Always false here, whatever codes are passed.
            return false;
        }

        /// <summary>
        /// Gets or sets a value indicating whether [web view SSN].
        /// </summary>
        /// <value><c>true</c> if [web view SSN]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewSSN { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether [web view weight].
        /// </summary>
        /// <value><c>true</c> if [web view weight]; otherwise, <c>false</c>.</value>
        [DataMember]
        public bool WebViewWeight { get; set; }

        /// <summary>
        /// Gets the active judges.
        /// </summary>
        /// <value>The active judges.</value>
        public CourtStaffs ActiveJudges { get; }

        /// <summary>
        /// Gets or sets the name of the role.
        /// </summary>
        /// <value>The name of the role.</value>
        [DataMember]
        public string RoleName { get; set; }

        /// <summary>
        /// Gets or sets the role type ID.
        /// </summary>
        /// <value>The role type ID.</value>
        [DataMember]
        public int RoleTypeID { get; set; }

        /// <summary>
        /// Gets or sets the parent id.
        /// </summary>
        /// <value>The parent id.</value>
        [DataMember]
        public int ParentId { get; set; }

        /// <summary>
        /// Gets or sets the timeout.
        /// </summary>
        /// <value>The timeout.</value>
        [DataMember]
        public int Timeout { get; set; }

        /// <summary>
        /// Gets or sets the type of the role.
        /// </summary>
        /// <value>The type of the role.</value>
        [DataMember]
        public string RoleType { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether this user has access to use their
        /// signatures on documents. Primarily used for judges.
        /// </summary>
        /// <value><c>true</c> if [signature access]; otherwise, <c>false</c>.</value>
        public DocumentTemplateAccesses SignatureAccess { get; set; }

        /// <summary>
        /// Determines whether [can access] [the specified right name].
        /// </summary>
        /// <param name="rightName">Name of the right.</param>
        /// <returns>
        /// <c>true</c> if [can access] [the specified right name]; otherwise, <c>false</c>.
        /// </returns>
        public bool CanAccess(string rightName)
        {
            // Always false for any right name, so every check through this method denies access.
            return false;
        }

        /// <summary>
        /// Determines whether this instance [can access case type] the specified case type code.
        /// </summary>
        /// <param name="caseTypeCode">The case type code.</param>
        /// <returns>
        /// <c>true</c> if this instance [can access case type] the specified case type code;
        /// otherwise, <c>false</c>.
        /// </returns>
        public bool CanAccessCaseType(string caseTypeCode)
        {
            // Always false, so no case type passes this check.
            return false;
        }

        /// <summary>
        /// Determines whether this instance [can access court type] the specified court type code.
        /// </summary>
        /// <param name="courtTypeCode">The court type code.</param>
        /// <returns>
        /// <c>true</c> if this instance [can access court type] the specified court type code;
        /// otherwise, <c>false</c>.
        /// </returns>
        public bool CanAccessCourtType(string courtTypeCode)
        {
            // Always false, so no court type passes this check.
            return false;
        }

        /// <summary>
        /// Determines whether this instance [can access view VOR images] the specified parameters.
        /// </summary>
        /// <param name="courtTypeCode">The court type code.</param>
        /// <param name="caseTypeCode">The case type code.</param>
        /// <param name="involvedInCase">if set to <c>true</c> [involved in case].</param>
        /// <returns>
        /// <c>true</c> if this instance [can access view VOR images] the specified parameters;
        /// otherwise, <c>false</c>.
        /// </returns>
        public bool CanAccessViewVORImages(string courtTypeCode, string caseTypeCode, bool involvedInCase)
        {
            // Always false, regardless of the codes or involvement.
            return false;
        }

        /// <summary>
        /// Determines whether this instance [can access request VOR images] the specified parameters.
        /// </summary>
        /// <param name="courtTypeCode">The court type code.</param>
        /// <param name="caseTypeCode">The case type code.</param>
        /// <param name="involvedInCase">if set to <c>true</c> [involved in case].</param>
        /// <returns>
        /// <c>true</c> if this instance [can access request VOR images] the specified parameters;
        /// otherwise, <c>false</c>.
        /// </returns>
        public bool CanAccessRequestVORImages(string courtTypeCode, string caseTypeCode, bool involvedInCase)
        {
            // Always false, regardless of the codes or involvement.
            return false;
        }

        /// <summary>
        /// Always false for any court type.
        /// </summary>
        public bool CanEFileOnExistingCaseForCourtType(string courtType)
        {
            return false;
        }

        /// <summary>
        /// Clears the previous session.
        /// </summary>
        public void ClearPreviousSession()
        {
        }

        /// <summary>
        /// Determines whether this instance [can view images without watermark].
        /// </summary>
        /// <returns>
        /// <c>true</c> if this instance [can view images without watermark];
        /// otherwise, <c>false</c>.
        /// </returns>
        public bool CanViewImagesWithoutWatermark()
        {
            // Always false, so images are always treated as needing a watermark.
            return false;
        }

        #endregion IUser Members
    }
}
