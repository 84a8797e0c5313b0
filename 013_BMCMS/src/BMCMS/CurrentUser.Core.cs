/*
 * Represents the current party as an IUser. The party id comes from the constructor argument or
 * from the "partyid" app setting. Most rights are answered by a Benchmark.Business.CurrentUser,
 * which is built lazily through BenchmarkServices with the current business connection. Request
 * details such as session id, URLs and user agent are constant empty strings, and several note and
 * party-access rights are constant true. Dispose drops the cached business user, so the next
 * rights check builds a new one.
 */
using System.Collections.Generic;
using System.IO;
using System;
using Benchmark.Business;
using Benchmark.Core;

using BMCMS.DependencyInjection;
using FENRIZA.AppServices;
using System.ComponentModel;

namespace BMCMS
{
    public partial class CurrentUser :IUser, IDisposable
    {
        /// <summary>
        /// Cache behind Me; null until the first rights check and again after Dispose.
        /// </summary>
        private Benchmark.Business.CurrentUser _bUser;

        /// <summary>
        /// 0 means anonymous; see IsAnonymous.
        /// </summary>
        private int _partyId;

        public int PartyId
        {
            get { return _partyId; }
            set
            {
                _partyId = value;
            }
        }

        /// <summary>
        /// checks a connection into the Business object
        /// </summary>
        private Benchmark.Business.CurrentUser Me 
        {
            get
            {
                // Built once per instance and given this object with the connection; later changes
                // to PartyId do not rebuild it.
                if (_bUser == null)
                {
                    ConnectionInfo connectionInfo = BusinessActions.GetConnection();
                    _bUser = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.CurrentUser>(connectionInfo, this);
                }

                return _bUser;
            }
        }

        /// <summary>
        /// Returns a new empty list on each read, so items added to it are not kept.
        /// </summary>
        public List<string> SearchColumns
        {
            get { return new List<string>(); }
        }

        /// <summary>
        /// Each read gives a new Divisions, so nothing set on it is kept; Statutes below behaves
        /// the same.
        /// </summary>
        public Divisions Divisions
        {
            get { return new Divisions(); }
        }

        public Statutes Statutes
        {
            get { return new Statutes(); }
        }

        /// <summary>
        /// Gets a value indicating whether this instance is anonymous.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is anonymous; otherwise, <c>false</c>.
        /// </value>
        public bool IsAnonymous
        {
            // True exactly when PartyId is 0, which includes a "partyid" setting that is missing
            // or does not parse.
            get { return PartyId == 0; }
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CurrentUser"/> class.
        /// </summary>
        public CurrentUser()
        {
            // The ?? turns a missing setting into "", which leaves PartyId at 0. A value that is
            // not an integer, such as "abc", also leaves 0 because TryParse writes 0 on failure.
            var sPartyId = AppSetting.AsString("partyid") ?? "";

            if (sPartyId != "")
            {
                int nPartyId = 0;
                int.TryParse(sPartyId, out nPartyId);

                PartyId = nPartyId;
            }
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CurrentUser"/> class.
        /// </summary>
        /// <param name="partyID">The party ID.</param>
        public CurrentUser(int partyID)
        {
            // Only a positive id is taken; 0 or a negative value falls back to the "partyid"
            // setting as in the parameterless constructor, e.g. CurrentUser(-1) with partyid "42"
            // gives PartyId 42.
            if (partyID > 0)
            {
                PartyId = partyID;
            }
            else
            {
                string sPartyId = AppSetting.AsString("partyid") ?? "";

                if (sPartyId != "")
                {
                    int nPartyId = 0;
                    int.TryParse(sPartyId, out nPartyId);

                    PartyId = nPartyId;
                }
            }
        }

        /// <summary>
        /// Gets or sets the type of the primary party.
        /// </summary>
        /// <value>
        /// The type of the primary party.
        /// </value>
        [DefaultValue("")]
        public string PrimaryPartyType { get; set; }

        /// <summary>
        /// Gets or sets the display name.
        /// </summary>
        /// <value>
        /// The display name.
        /// </value>
        [DefaultValue("")]
        public string DisplayName { get; set; }

        public bool CanAccess(string rightName)
        {
            // Every named right is resolved by the business user, and the first call here creates
            // it through BusinessActions.GetConnection.
            return Me.CanAccess(rightName);
        }

        public bool IsJudge
        {
            get
            {
                // Judge status depends only on PrimaryPartyType equalling "JDG" ignoring case, not
                // on any right.
                return String.Equals(PrimaryPartyType, "JDG", StringComparison.CurrentCultureIgnoreCase);
            }
        }

        public bool eFileDocuments
        {
            get { return Me.CanAccess("eFileDocuments"); }
        }

        public bool eFileNewCase
        {
            // The setter ignores its value; the getter always asks the business user, as in the
            // two properties below.
            get { return Me.CanAccess("eFileNewCase"); }
            set
            {
            }
        }

        public bool eFileExistingCase
        {
            get { return Me.CanAccess("eFileExistingCase"); }
            set
            {
            }
        }

        public bool eFileExistingCaseNotInvolved
        {
            get { return Me.CanAccess("eFileExistingCaseNotInvolved"); }
            set
            {
            }
        }

        public bool CanEFileForCourtType(string courtTypeCode)
        {
            // True when at least one court type both allows e-filing and matches the code ignoring
            // case; each call reads CourtTypes, which calls Me.CourtTypes() again.
            return System.Linq.Enumerable.Any(CourtTypes, x => x.AllowEFile && string.Equals(x.CourtType, courtTypeCode, StringComparison.CurrentCultureIgnoreCase));
        }

        public bool CanEFileForCaseType(string caseTypeCode)
        {
            // No AllowEFile flag is checked here: any listed case type whose code matches ignoring
            // case is enough.
            return System.Linq.Enumerable.Any(CaseTypes, x => string.Equals(x.CaseType, caseTypeCode, StringComparison.CurrentCultureIgnoreCase));
        }

        public bool WebSearchJuvenile
        {
            get { return Me.CanAccess("WebSearchJuvenile"); }
        }

        public bool ViewCaseMarkedHideFromWeb
        {
            get { return Me.CanAccess("ViewCaseMarkedHideFromWeb"); }
        }

        public bool WebViewImagesAlways
        {
            get { return Me.CanAccess("WebViewImagesAlways"); }
        }

        public bool WebViewOriginalImages
        {
            get { return Me.CanAccess("WebViewOriginalImages"); }
        }

        public bool WebViewSelfImagesOnly
        {
            get { return Me.CanAccess("WebViewSelfImagesOnly"); }
        }

        public bool WebViewCourtAppointedOnly
        {
            get { return Me.CanAccess("WebViewCourtAppointedOnly"); }
        }

        public bool WebViewHiddenDockets
        {
            get { return Me.CanAccess("WebViewHiddenDockets"); }
        }

        public bool WebViewAllJuvenileDetail
        {
            get { return Me.CanAccess("WebViewAllJuvenileDetail"); }
        }

        public bool WebViewHiddenPages
        {
            get { return Me.CanAccess("WebViewHiddenPages"); }
        }

        public bool WebCaseNotesAccess
        {
            get { return Me.CanAccess("WebCaseNotesAccess"); }
        }

        public CourtCaseCourtTypes CourtTypes
        {
            get { return Me.CourtTypes(); }
        }

        public CourtCaseTypes CaseTypes
        {
            get { return Me.CaseTypes(); }
        }

        public bool CaseListAccess
        {
            get { return Me.CanAccess("CaseListAccess");}
        }

        public int UserRoleId { get; set; }

        public bool LogInfo
        {
            // Always true, whatever the party.
            get { return true; }
        }

        public bool WebViewAddress
        {
            // This right is named "Address" with no "WebView" prefix, and so are the
            // personal-detail rights below through AdditionalAddresses; the setter ignores its
            // value.
            get { return Me.CanAccess("Address"); }
            set
            {
            }
        }

        public bool WebViewPhoneNumber
        {
            get { return Me.CanAccess("PhoneNumber"); }
            set
            {
            }
        }

        public bool WebViewDOB
        {
            get { return Me.CanAccess("DateOfBirth"); }
        }

        public bool WebViewSSN
        {
            get { return Me.CanAccess("SocialSecurityNumber"); }
        }

        public bool WebViewDriverLicenseNumber
        {
            get { return Me.CanAccess("DriverLicenseNumber"); }
        }

        public bool WebViewHeight
        {
            get { return Me.CanAccess("Height"); }
        }

        public bool WebViewWeight
        {
            get { return Me.CanAccess("Weight"); }
        }

        public bool WebViewEyeColor
        {
            get { return Me.CanAccess("EyeColor"); }
        }

        public bool WebViewHairColor
        {
            get { return Me.CanAccess("HairColor"); }
        }

        public bool WebViewOther
        {
            get { return Me.CanAccess("Other"); }
        }

        public bool WebViewChargesDispositions
        {
            get { return Me.CanAccess("ChargesDispositions"); }
        }

        public bool WebViewFeesAssessments
        {
            get { return Me.CanAccess("FeesAssessments"); }
        }

        public bool WebViewAdditionalNames
        {
            get { return Me.CanAccess("AdditionalNames"); }
        }

        public bool WebViewAdditionalAddresses
        {
            get { return Me.CanAccess("AdditionalAddresses"); }
        }

        public bool WebViewChargeReopens
        {
            // These last three rights use the full property name as the right name again.
            get { return Me.CanAccess("WebViewChargeReopens"); }
        }

        public bool WebViewCaseFileRequests
        {
            get { return Me.CanAccess("WebViewCaseFileRequests"); }
        }

        public bool WebViewMugShot
        {
            get { return Me.CanAccess("WebViewMugShot"); }
        }

        /// <summary>
        /// Gets or sets the e-mail address.
        /// </summary>
        /// <value>
        /// The e-mail address.
        /// </value>
        [DefaultValue("")]
        public string EmailAddress { get; set; }

        public void Dispose()
        {
            // Only the cached business user is released; PartyId and the other properties keep
            // their values.
            if (_bUser != null)
            {
                _bUser = null;
            }
        }
        #region "Public Properties"

        /// <summary>
        /// These note and party-access rights are constant true and are not checked with the
        /// business user.
        /// </summary>
        public bool WebCasePartyAccess
        {
            get
            {
                return true;
            }
        }

        public bool ViewEditJudgeNote
        {
            get
            {
                return true;
            }
        }

        public bool ViewEditPrivateNote
        {
            get
            {
                return true;
            }
        }

        public bool ViewEditCourtNote
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// Request details are not tracked by this class; each of these returns an empty string.
        /// </summary>
        public string SessionId
        {
            get
            {
                return string.Empty;
            }
        }

        public string UserAgent
        {
            get
            {
                return string.Empty;
            }
        }

        public string UserHostAddress
        {
            get
            {
                return string.Empty;
            }
        }

        public string UserHostName
        {
            get
            {
                return string.Empty;
            }
        }

        public string RawUrl
        {
            get
            {
                return string.Empty;
            }
        }

        public string Url
        {
            get
            {
                return string.Empty;
            }
        }

        public string UrlReferrer
        {
            get
            {
                return string.Empty;
            }
        }

        public string ApplicationPath
        {
            get
            {
                return string.Empty;
            }
        }

        #endregion "Public Properties"

        #region "Public Methods"

        public string ToJson()
        {
            // Returns an empty string, not serialized data.
            return string.Empty;
        }
        #endregion "Public Methods"

        public bool CanAccessCourtType(string courtTypeCode)
        {
            // The right name is a prefix plus the code, e.g. court type "CV" checks
            // "AccessCourtType_CV"; a null code gives "AccessCourtType_" because concatenation
            // treats null as empty.
            return Me.CanAccess("AccessCourtType_" + courtTypeCode);
        }

        public bool CanAccessCaseType(string caseTypeCode)
        {
            return Me.CanAccess("AccessCaseType_" + caseTypeCode);
        }

        public string UploadPath
        {
            get
            {
                var sRetVal = "";

                if (sRetVal != "")
                {
                    return sRetVal;
                }

                string root = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "uploads");

                sRetVal = string.Format("{0}\\{1}\\", root, PartyId.ToString());
                if (!Directory.Exists(sRetVal))
                {
                    Directory.CreateDirectory(sRetVal);
                }
                return sRetVal;
            }
        }

    }
}
