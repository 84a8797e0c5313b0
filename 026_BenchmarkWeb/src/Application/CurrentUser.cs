/*
 * Exposes the signed-in web user to pages and to JSON: identity fields set after login, permission
 * flags and request details read from the current HTTP request. Most permission properties pass a
 * right name to CanAccessRight or CanOnlyAccessRight, which hand a lambda that queries the
 * current-user service to WebSessionState.GetFromCacheByRole, keyed by the bare right name.
 * Session-scoped values such as LogInfo, UploadPath and HasSignature go through
 * WebSessionState.GetFromSession under "User." keys, and ClearPreviousSession removes those keys.
 * ToJson serializes only the [DataMember] properties, so calling it runs every one of their
 * getters. UserLog wraps HttpContext.Current reads so a failing read yields an empty string.
 */
using System;
using System.Data;
using System.Web;
using System.Runtime.Serialization;

using Benchmark.Core;

namespace BenchmarkWeb.Application
{
    /// <summary>
    /// [DataContract] limits DataContractJsonSerializer in ToJson to members marked [DataMember].
    /// UserRoleId, RoleName and the XmlIgnore collections are left out of the JSON.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CurrentUser : Benchmark.Core.IUser
    {
        /// <summary>
        /// Zero is the anonymous marker. A new instance reports IsAnonymous as true until PartyId
        /// is assigned.
        /// </summary>
        private int _partyId = 0;
        /// <summary>
        /// Starts empty rather than null, so DisplayName serializes as "" on a fresh instance.
        /// </summary>
        private string _displayName = string.Empty;
        /// <summary>
        /// Starts empty, so IsAdmin and IsJudge are false until a party type is assigned.
        /// </summary>
        private string _primaryPartyType = string.Empty;

        /// <summary>
        /// The value comes from the live request on each read. The empty setter only gives the
        /// DataContract serializer a settable member, and assigned values are discarded. Every
        /// other `set { return; }` below follows the same pattern.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string ApplicationPath
        {
            get { return (UserLog.ApplicationPath); }
            set { return; }
        }

        // UserRoleDesc from Admin Roles (Administrator, Media, etc), Got from db based on roleid
        public int UserRoleId { get; set; }

        // RoleName from WebRole table, got from db after login
        public string RoleName { get; set; }

        /// <summary>
        /// Read through CanAccessRight. A user whose UserRoleId is 1 gets true without a service
        /// call, because the name has no "disallow" in it.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool CaseListAccess
        {
            get { return (CanAccessRight("CaseListAccess")); }
            set { return; }
        }

        /// <summary>
        /// Computed once per WebSessionState key "User.LogInfo" with a third argument of true.
        /// ClearPreviousSession removes this key.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool LogInfo
        {
            get
            { return WebSessionState.GetFromSession<bool>("User.LogInfo", () =>
                {
                    // Logging defaults to on when the "WriteWebLogEntry" setting is missing or
                    // empty.
                    bool log = true;
                    // The setting is looked up with an empty category string.
                    Benchmark.Core.Setting appSetting = Application.DataAccess.GetSettingsService().GetSettingByKeyAndCategory("WriteWebLogEntry", "");
                    if (appSetting != null && !string.IsNullOrEmpty(appSetting.SettingValue))
                    {
                        // Convert.ToBoolean accepts only "True" or "False" in any case. Any other
                        // text, such as "1" or "yes", throws a FormatException out of the lambda.
                        log = Convert.ToBoolean(appSetting.SettingValue);
                    }
                    // Because || short-circuits, LogForParty is called only when the setting
                    // resolved to false. For example, a setting of "false" returns whatever
                    // LogForParty returns.
                    return log || Application.DataAccess.GetSettingsService().LogForParty();
                }, true);
            }
            set { return; }
        }
        /// <summary>
        /// [XmlIgnore] has no [DataMember], so case types are not part of ToJson output. The value
        /// is stored per role under "User.CaseTypes" with null as the third argument.
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.CourtCaseTypes CaseTypes
        {
            get { return WebSessionState.GetFromCacheByRole<Benchmark.Core.CourtCaseTypes>("User.CaseTypes", () => Application.DataAccess.GetCurrentUserService().CaseTypes(), null); }
            set { return; }
        }

        /// <summary>
        /// Same role-keyed pattern as CaseTypes, under the key "User.CourtTypes".
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public CourtCaseCourtTypes CourtTypes
        {
            get { return WebSessionState.GetFromCacheByRole<Benchmark.Core.CourtCaseCourtTypes>("User.CourtTypes", () => Application.DataAccess.GetCurrentUserService().CourtTypes(), null); }
            set { return; }
        }

        /// <summary>
        /// Calls the service on every read. This class does not wrap the value in WebSessionState,
        /// and it has no setter.
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.Entities.DivisionGroups DivisionGroups
        {
            get { return DataAccess.GetCurrentUserService().GetDivisionGroups(); }
        }

        /// <summary>
        /// Same as DivisionGroups: a direct service call on every read.
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.Entities.CourtTypeGroups CourtTypeGroups
        {
            get { return DataAccess.GetCurrentUserService().GetCourtTypeGroups(); }
        }

        /// <summary>
        /// Same as DivisionGroups: a direct service call on every read.
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.Entities.CaseTypeGroups CaseTypeGroups
        {
            get { return DataAccess.GetCurrentUserService().GetCaseTypeGroups(); }
        }

        /// <summary>
        /// One of the few real read/write data members here. The value is kept in _displayName and
        /// round-trips through serialization.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string DisplayName
        {
            get { return _displayName; }
            set { _displayName = value; }
        }

        /// <summary>
        /// Read through CanAccessRight with the name "DocumentSearchOCR".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool DocumentSearchOCR
        {
            get { return CanAccessRight("DocumentSearchOCR"); }
            set { return; }
        }

        /// <summary>
        /// True when either e-file right on existing cases is granted. Each right is resolved
        /// separately through CanAccessRight.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool eFileDocuments
        {
            get { return (this.eFileExistingCase || this.eFileExistingCaseNotInvolved); }
            set { return; }
        }

        /// <summary>
        /// Has no serializer attributes. The value comes from WebSessionState.GetSetting, which
        /// reads the "DisplayDisposedEventsOnCalendar" entry as a boolean through the selector.
        /// Assignments are ignored.
        /// </summary>
        public bool DisplayDisposedEventsOnCalendar
        {
            get
            {
                return WebSessionState.GetSetting("Current.DisplayDisposedEventsOnCalendar", x=> x.AsBoolean("DisplayDisposedEventsOnCalendar"));
            }
            set
            {
                return;
            }
        }

        /// <summary>
        /// Backs eFileDocuments together with eFileExistingCaseNotInvolved.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool eFileExistingCase
        {
            get { return (CanAccessRight("eFileExistingCase")); }
            set { return; }
        }

        /// <summary>
        /// Backs eFileDocuments together with eFileExistingCase.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool eFileExistingCaseNotInvolved
        {
            get { return (CanAccessRight("eFileExistingCaseNotInvolved")); }
            set { return; }
        }

        /// <summary>
        /// Read through CanAccessRight with the name "eFileNewCase".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool eFileNewCase
        {
            get { return (CanAccessRight("eFileNewCase")); }
            set { return; }
        }

        // used to see if user is Admin (sys) 
        [DataMember(EmitDefaultValue = true)]
        public bool IsAdmin
        {
            get
            {
                // string.Compare with ignoreCase true matches "sys", "SYS" or "Sys". A null
                // PrimaryPartyType compares as less than "sys" rather than throwing, so it yields
                // false.
                return ((string.Compare(PrimaryPartyType, "sys", true) == 0));
            }
            set
            {
                return;
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool IsAnonymous
        {
            get
            {
                // Derived only from PartyId, so it changes whenever PartyId is set.
                return PartyId == 0;
            }
            set
            {
                return;
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool IsJudge
        {
            get
            {
                // Case-insensitive match on "JDG". A null party type gives false, as in IsAdmin.
                return ((string.Compare(PrimaryPartyType, "JDG", true) == 0));
            }
            set
            {
                return;
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public int PartyId
        {
            get
            {
                return _partyId;
            }
            set
            {
                // The value is stored first, so code run by ClearRecent already sees the new
                // PartyId.
                _partyId = value;
                // Setting PartyId to 0, which is the anonymous state, clears the user's recent
                // items through WebUser.ClearRecent. Setting any non-zero id leaves them
                // untouched.
                if (_partyId == 0)
                {
                    WebUser.ClearRecent();
                }
            }
        }

        /// <summary>merged WebUserId from the WebRole table</summary>
        [DataMember]
        public int ParentId { get; set; }

        /// <summary>
        /// A plain auto-property that is serialized as is.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string EmailAddress { get; set; }

        /// <summary>
        /// A data member with a real setter. IsAdmin and IsJudge derive from it on every read.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string PrimaryPartyType
        {
            get
            {
                return _primaryPartyType;
            }
            set
            {
                // No normalization happens here. The comparisons in IsAdmin and IsJudge ignore
                // case instead.
                _primaryPartyType = value;
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string RawUrl
        {
            // Includes the query string. For a request to /app/case.aspx?id=5 this gives
            // "/app/case.aspx?id=5", while Url gives "/app/case.aspx".
            get { return (UserLog.RawUrl); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string SessionId
        {
            // Comes from the session, not the request. It is empty when there is no session.
            get { return (UserLog.SessionId); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string UploadPath
        {
            get
            {
                // Stored under "User.UploadPath", and ClearPreviousSession removes that key. The
                // path uses the PartyId current at the time the lambda runs.
                return (WebSessionState.GetFromSession<string>("User.UploadPath", () =>
                {
                    // MapPath needs HttpContext.Current, so this getter, and therefore ToJson,
                    // only works inside a request.
                    string uploaddir = HttpContext.Current.Server.MapPath("~/uploads");

                    // add user id subfolder
                    string uploaddirUser = string.Format("{0}\\{1}\\", uploaddir, PartyId.ToString());

                    // create directory, if needed
                    if (!System.IO.Directory.Exists(uploaddirUser)) System.IO.Directory.CreateDirectory(uploaddirUser);

                    return uploaddirUser;
                }));
            }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string Url
        {
            // Only the path part of the URL, without the query string. See RawUrl for the full
            // form.
            get { return (UserLog.Url); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string UrlReferrer
        {
            // Empty when the browser sent no referrer or the read failed.
            get { return (UserLog.UrlReferrer); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string UserAgent
        {
            // Passed through from UserLog. A null from the request stays null.
            get { return (UserLog.UserAgent); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string UserHostAddress
        {
            // Passed through from UserLog. A null from the request stays null.
            get { return (UserLog.UserHostAddress); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string UserHostName
        {
            // Passed through from UserLog. A null from the request stays null.
            get { return (UserLog.UserHostName); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool ViewCaseMarkedHideFromWeb
        {
            // Read through CanAccessRight with the name "ViewCaseMarkedHideFromWeb".
            get { return (CanAccessRight("ViewCaseMarkedHideFromWeb")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool CasePartyAccessHideFromWeb
        {
            // Read through CanAccessRight with the name "CasePartyAccessHideFromWeb".
            get { return (CanAccessRight("CasePartyAccessHideFromWeb")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool ViewEditCourtNote
        {
            // Read through CanAccessRight with the name "ViewEditCourtNote".
            get { return (CanAccessRight("ViewEditCourtNote")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool ViewEditProsecutorNote
        {
            // Read through CanAccessRight with the name "ViewEditProsecutorNote".
            get { return (CanAccessRight("ViewEditProsecutorNote")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool ViewEditJudgeNote
        {
            // Read through CanAccessRight with the name "ViewEditJudgeNote".
            get { return (CanAccessRight("ViewEditJudgeNote")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool ViewEditPrivateNote
        {
            // Read through CanAccessRight with the name "ViewEditPrivateNote".
            get { return (CanAccessRight("ViewEditPrivateNote")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebCaseNotesAccess
        {
            // Read through CanAccessRight with the name "WebCaseNotesAccess".
            get { return (CanAccessRight("WebCaseNotesAccess")); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool WebCasePartyAccess
        {
            // Read through CanAccessRight with the name "WebCasePartyAccess".
            get { return (CanAccessRight("WebCasePartyAccess")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebSearchJuvenile
        {
            // Read through CanAccessRight with the name "WebSearchJuvenile".
            get { return (CanAccessRight("WebSearchJuvenile")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewAdditionalAddresses
        {
            // The right name differs from the property name: this checks "AdditionalAddresses".
            // Several WebView* properties below likewise use bare field names such as "Address",
            // "DateOfBirth" or "SocialSecurityNumber".
            get { return (CanAccessRight("AdditionalAddresses")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewAdditionalNames
        {
            // Checks the right "AdditionalNames", not the property name.
            get { return (CanAccessRight("AdditionalNames")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewAddress
        {
            // Checks the right "Address", not the property name.
            get { return (CanAccessRight("Address")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewAllJuvenileDetail
        {
            // Read through CanAccessRight with the name "WebViewAllJuvenileDetail".
            get { return (CanAccessRight("WebViewAllJuvenileDetail")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewCaseFileRequests
        {
            // Read through CanAccessRight with the name "WebViewCaseFileRequests".
            get { return (CanAccessRight("WebViewCaseFileRequests")); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool WebViewChargeReopens
        {
            // Read through CanAccessRight with the name "WebViewChargeReopens".
            get { return (CanAccessRight("WebViewChargeReopens")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewChargesDispositions
        {
            // Checks the right "ChargesDispositions", not the property name.
            get { return (CanAccessRight("ChargesDispositions")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewCourtAppointedOnly
        {
            // Read through CanAccessRight with the name "WebViewCourtAppointedOnly".
            get { return (CanAccessRight("WebViewCourtAppointedOnly")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewDOB
        {
            // Checks the right "DateOfBirth", not the property name.
            get { return (CanAccessRight("DateOfBirth")); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool WebViewDriverLicenseNumber
        {
            // Checks the right "DriverLicenseNumber", not the property name.
            get { return (CanAccessRight("DriverLicenseNumber")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewEyeColor
        {
            // Checks the right "EyeColor", not the property name.
            get { return (CanAccessRight("EyeColor")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewFeesAssessments
        {
            // Checks the right "FeesAssessments", not the property name.
            get { return (CanAccessRight("FeesAssessments")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewHairColor
        {
            // Checks the right "HairColor", not the property name.
            get { return (CanAccessRight("HairColor")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewHeight
        {
            // Checks the right "Height", not the property name.
            get { return (CanAccessRight("Height")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewHiddenDockets
        {
            // Read through CanAccessRight with the name "WebViewHiddenDockets".
            get { return (CanAccessRight("WebViewHiddenDockets")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewHiddenPages
        {
            // Read through CanAccessRight with the name "WebViewHiddenPages".
            get { return (CanAccessRight("WebViewHiddenPages")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewImagesAlways
        {
            // Read through CanAccessRight with the name "WebViewImagesAlways".
            get { return (CanAccessRight("WebViewImagesAlways")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewMugShot
        {
            // Read through CanAccessRight with the name "WebViewMugShot".
            get { return (CanAccessRight("WebViewMugShot")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewOriginalImages
        {
            // Read through CanAccessRight with the name "WebViewOriginalImages".
            get { return (CanAccessRight("WebViewOriginalImages")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewOther
        {
            // Checks the right "Other", not the property name.
            get { return (CanAccessRight("Other")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewPhoneNumber
        {
            // Checks the right "PhoneNumber", not the property name.
            get { return (CanAccessRight("PhoneNumber")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewSSN
        {
            // Checks the right "SocialSecurityNumber", not the property name.
            get { return (CanAccessRight("SocialSecurityNumber")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool WebViewWeight
        {
            // Checks the right "Weight", not the property name.
            get { return (CanAccessRight("Weight")); }
            set { return; }
        }
        [DataMember(EmitDefaultValue = true)]
        public bool HasSignature
        {
            get
            {
                // Stored under "User.HasSignature", which ClearPreviousSession removes. The
                // signature lookup uses the PartyId current when the lambda runs.
                return WebSessionState.GetFromSession<bool>("User.HasSignature", () =>
                {
                    var sig = Application.DataAccess.GetInCourtService().GetSignatureForPartyId(PartyId, false);
                    // Needs more than one element. A signature of length 1 counts the same as
                    // none: length 0 or 1 gives false, and length 2 gives true.
                    return sig != null && sig.Length > 1;
                });
            }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool WebViewProcessActions
        {
            // Uses CanOnlyAccessRight, so the "WebViewCaseProcessActions" right has no UserRoleId
            // 1 shortcut and is always decided by OnlyCanAccess.
            get { return (CanOnlyAccessRight("WebViewCaseProcessActions")); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool WebViewCompliances
        {
            // Uses CanOnlyAccessRight with the name "WebViewCaseCompliances", with no UserRoleId 1
            // shortcut.
            get { return (CanOnlyAccessRight("WebViewCaseCompliances")); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool WebViewPartyDispositionsOnSummary
        {
            // Uses CanOnlyAccessRight with the name "WebViewPartyDispositionDetail", with no
            // UserRoleId 1 shortcut.
            get { return (CanOnlyAccessRight("WebViewPartyDispositionDetail")); }
            set { return; }
        }

        [DataMember(EmitDefaultValue = true)]
        public bool WebViewAppearanceReason
        {
            // Uses CanOnlyAccessRight with the name "WebViewAppearanceReason", with no UserRoleId
            // 1 shortcut.
            get { return (CanOnlyAccessRight("WebViewAppearanceReason")); }
            set { return; }
        }

        #region IUser
        /// <summary>
        /// A serialized auto-property with a real setter. The rights logic in this class reads
        /// UserRoleId, not this value.
        /// </summary>
        [DataMember]
        public int RoleTypeID { get; set; }

        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.Options Option
        {
            // Always returns the same option value regardless of user or role.
            get { return Benchmark.Core.Options.SearchForPartyRightAfterLogin; }
            set { return; }
        }

        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.CourtStaffs ActiveJudges
        {
            // Delegates to Current.ActiveJudges on each read. Assignments are discarded.
            get { return Current.ActiveJudges; }
            set { return; }
        }
        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.WebRoles WebRoles
        {
            // Asks the web-role service on each read. This class stores nothing.
            get { return Application.DataAccess.GetWebRoleService().GetWebRightsForUser(); }
            set { return; }
        }

        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.WebRoleParties WebRoleParties
        {
            // Asks the web-role service on each read. This class stores nothing.
            get { return Application.DataAccess.GetWebRoleService().GetPartys(); }
            set { return; }
        }
        #endregion

        [System.Xml.Serialization.XmlIgnore]
        public System.Collections.Generic.List<string> SearchColumns
        {
            get
            {
                // Built once per role under "Current.SearchColumns", passing an empty list as the
                // third argument. The list is therefore shared by role, not by party.
                return WebSessionState.GetFromCacheByRole<System.Collections.Generic.List<string>>("Current.SearchColumns"
                    , () =>
                    {
                        System.Collections.Generic.List<string> returnValue = new System.Collections.Generic.List<string>();
                        // The list always starts with one null entry. Two more null entries may
                        // follow, depending on rights, so later positions shift with those rights.
                        returnValue.Add(null);
                        if (CanAccess("WebDocumentSearchAccess"))
                            returnValue.Add(null);
                        if (CanAccess("WebSearchReportsAccess"))
                            returnValue.Add(null);
                        // Counting entries: with no optional rights the list has 7 items (null,
                        // DisplayName||NameType, then the five fixed case columns). With all four
                        // optional rights it has 11 items.
                        returnValue.Add("DisplayName||NameType");
                        // The PIN column shows the PartyId field. Like SSN, it appears only when
                        // its right is granted.
                        if (CanAccess("WebSearchPINColumn"))
                            returnValue.Add("PartyId");
                        if (CanAccess("WebSearchSSNColumn"))
                            returnValue.Add("SSN");
                        returnValue.Add("CasePartyType");
                        returnValue.Add("CaseNumber");
                        returnValue.Add("CaseStatus");
                        returnValue.Add("CitationNumber");
                        returnValue.Add("BookingNumber");
                        return returnValue;
                    },
                    new System.Collections.Generic.List<string>());
            }
            set
            { return; }
        }

        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.Divisions Divisions
        {
            // Delegates to WebUser.Divisions. Assignments are ignored.
            get
            { return WebUser.Divisions; }
            set
            { return; }
        }

        [System.Xml.Serialization.XmlIgnore]
        public Benchmark.Core.Statutes Statutes
        {
            // Delegates to WebUser.Statutes. Assignments are ignored.
            get
            { return WebUser.Statutes; }
            set
            { return; }
        }

        /// <summary>
        /// Read-only with no serializer attributes. It delegates to WebUser.DocumentTemplateAccess.
        /// </summary>
        public Benchmark.Core.DocumentTemplateAccesses SignatureAccess
        {
            get
            { return WebUser.DocumentTemplateAccess; }
        }

        public string ToJson()
        {
            // GetType() picks up the runtime type's data contract, so a derived class's
            // [DataMember] members are written too.
            var ser = new System.Runtime.Serialization.Json.DataContractJsonSerializer(this.GetType());
            var stream = new System.IO.MemoryStream();
            // WriteObject invokes every [DataMember] getter. That triggers rights lookups,
            // settings reads, the signature query and upload-folder creation, and it needs an
            // active HttpContext.
            ser.WriteObject(stream, this);
            // The serializer writes UTF-8, so the bytes are decoded as UTF-8.
            return System.Text.Encoding.UTF8.GetString(stream.ToArray());
        }

        #region New Access Rights
        /// <summary>
        /// A blank or whitespace caseTypeCode checks only the court right. For example, court "CR"
        /// with case "" checks only "WebViewSelfImagesOnly_CourtType_CR"; adding case "JV" also
        /// requires "WebViewSelfImagesOnly_CaseType_JV".
        /// </summary>
        public bool WebViewSelfImagesOnly(string courtTypeCode, string caseTypeCode)
        {
            // we only care about case type if we have one
            if (!string.IsNullOrWhiteSpace(caseTypeCode))
                return CanAccessRight("WebViewSelfImagesOnly_CourtType_" + courtTypeCode) && CanAccessRight("WebViewSelfImagesOnly_CaseType_" + caseTypeCode);
            else
                return CanAccessRight("WebViewSelfImagesOnly_CourtType_" + courtTypeCode);
        }

        /// <summary>Returns true if there is a right in the session that matches the right passed in.</summary>
        /// <param name="rightName"></param>
        /// <returns></returns>
        private bool CanAccessRight(string rightName)
        {
            // The bare right name is the key, with no "User." prefix. Right names therefore share
            // one key space with the other GetFromCacheByRole keys here, such as "User.CaseTypes",
            // and with CanOnlyAccessRight's names.
            return WebSessionState.GetFromCacheByRole<bool>(rightName, () =>
            {
                // For UserRoleId 1, the right is granted unless "disallow" appears after the first
                // character; IndexOf returns -1 when absent and 0 when the name starts with it.
                // For example, "WebDisallowWatermarkFreeImage" has it at index 3, which gives
                // false. Every other role asks the service's CanAccess.
                return (UserRoleId == 1 && System.Globalization.CultureInfo.CurrentCulture.CompareInfo.IndexOf(rightName, "disallow", System.Globalization.CompareOptions.IgnoreCase) <= 0) || (UserRoleId != 1 && Application.DataAccess.GetCurrentUserService().CanAccess(rightName));
            });
        }
        /// <summary>Returns true if there is a right in the session that matches the right passed in.</summary>
        /// <param name="rightName"></param>
        /// <returns></returns>
        private bool CanOnlyAccessRight(string rightName)
        {
            // Uses the same bare-name key scheme as CanAccessRight.
            return WebSessionState.GetFromCacheByRole<bool>(rightName, () =>
            {
                // Unlike CanAccessRight, no role is short-circuited here. Every role is decided by
                // OnlyCanAccess.
                return Application.DataAccess.GetCurrentUserService().OnlyCanAccess(rightName);
            });
        }

        /// <summary>Returns true if there is a right in the session that matches the right passed in.</summary>
        /// <param name="rightName"></param>
        /// <returns></returns>
        public bool CanAccess(string rightName)
        {
            // The public entry point, which goes through CanAccessRight including its UserRoleId 1
            // rule. SearchColumns and the VOR image checks use it.
            return (CanAccessRight(rightName));
        }

        /// <summary>Returns true if the mediauser can access the case type.</summary>
        /// <param name="caseTypeCode"></param>
        /// <returns></returns>
        public bool CanAccessCaseType(string caseTypeCode)
        {
            // A null code concatenates as empty, so the right checked becomes "AccessCaseType_".
            return CanAccessRight("AccessCaseType_" + caseTypeCode);
        }

        /// <summary>Returns true if the mediauser can access the court type.</summary>
        /// <param name="courtTypeCode"></param>
        /// <returns></returns>
        public bool CanAccessCourtType(string courtTypeCode)
        {
            // A null code concatenates as empty, so the right checked becomes "AccessCourtType_".
            return CanAccessRight("AccessCourtType_" + courtTypeCode);
        }

        /// <summary>Returns true if the mediauser can view images for the court type and case type.</summary>
        /// <param name="courtTypeCode"></param>
        /// <returns></returns>
        public bool CanAccessViewVORImages(string courtTypeCode, string caseTypeCode, bool involvedincase)
        {
            // Starts false, but both branches below overwrite it before the return.
            bool returnValue = false;

            // selfimages only always returns true all images
            if (involvedincase)
                if (WebViewSelfImagesOnly(courtTypeCode, caseTypeCode))
                    return true;  // for case involved only

            // The court right has no "CourtType_" segment. For court "CV" the name is
            // "ViewVORImages_CV", while the case right for "SC" is "ViewVORImages_CaseType_SC".
            string courtRightName = "ViewVORImages_" + courtTypeCode;
            string casetypeRightName = "ViewVORImages_CaseType_" + caseTypeCode;

            // do we have filter on case type?
            if (!string.IsNullOrWhiteSpace(caseTypeCode))
            {
                // need to have both
                returnValue = CanAccess(courtRightName) && CanAccess(casetypeRightName);
            }
            else
            {
                // Without a case type, only the court right decides. A party involved in the case
                // whose self-images check failed still reaches this point.
                returnValue = CanAccess(courtRightName);
            }

            return returnValue;
        }

        /// <summary>Returns true if the mediauser can request images for the court type and case type.</summary>
        /// <param name="courtTypeCode"></param>
        /// <returns></returns>
        public bool CanAccessRequestVORImages(string courtTypeCode, string caseTypeCode, bool involvedincase)
        {
            // Starts false, but both branches below overwrite it before the return.
            bool returnValue = false;

            // selfimages only always returns true all images
            if (involvedincase)
                if (WebViewSelfImagesOnly(courtTypeCode, caseTypeCode))
            return true;  // for case involved only

            // Mirrors the view check with the "RequestVORImages_" prefix. Court "CV" with case
            // "SC" requires both "RequestVORImages_CV" and "RequestVORImages_CaseType_SC".
            string courtRightName = "RequestVORImages_" + courtTypeCode;
            string casetypeRightName = "RequestVORImages_CaseType_" + caseTypeCode;

            // do we have filter on case type?
            if (!string.IsNullOrWhiteSpace(caseTypeCode))
            {
                // need to have both
                returnValue = CanAccess(courtRightName) && CanAccess(casetypeRightName);
            }
            else
            {
                // With a blank case type, only the court request right is checked.
                returnValue = CanAccess(courtRightName);
            }

            return returnValue;
        }

        // New user access right for EFile on existing cases
        public bool CanEFileOnExistingCaseForCourtType(string courtType)
        {
            // Delegates to WebUser, so CanAccessRight's UserRoleId 1 rule is not applied in this
            // method.
            return WebUser.CanEFileOnExistingCaseForCourtType(courtType);
        }

        public void ClearPreviousSession()
        {
            // Removes the four session keys used by this class. Entries stored with
            // GetFromCacheByRole, such as rights, case and court types and SearchColumns, are not
            // among the keys passed here.
            WebSessionState.ClearSession("User.HasSignature");
            WebSessionState.ClearSession("User.LogInfo");
            WebSessionState.ClearSession("User.UploadPath");
            WebSessionState.ClearSession("User.SearchAccess");
        }

        public bool CanViewImagesWithoutWatermark()
        {
            // The result is inverted. For UserRoleId 1 the right name contains "Disallow" at index
            // 3, so CanAccessRight returns false and this method returns true. Other roles get the
            // service's answer, negated.
            return !CanAccessRight("WebDisallowWatermarkFreeImage");
        }

        #endregion
    }

    /// <summary>
    /// A stateless helper whose static properties each read one value from HttpContext.Current.
    /// They return an empty string when there is no request (or session) or when the read throws.
    /// HttpContext.Current is dereferenced before each null check and outside the try block, so the
    /// caller must be inside a request.
    /// </summary>
    public sealed class UserLog
    {
        public static string ApplicationPath
        {
            get
            {
                string tempReturn = string.Empty;
                // The try block only covers the read itself. A null ApplicationPath from the
                // request is returned unchanged.
                if (HttpContext.Current.Request != null)
                {
                    try
                    {
                        tempReturn = HttpContext.Current.Request.ApplicationPath;
                    }
                    catch
                    {
                        tempReturn = "";
                    }
                }
                return (tempReturn);
            }
        }

        public static string RawUrl
        {
            get
            {
                string tempReturn = string.Empty;
                // Only a missing request or a thrown exception gives "". Otherwise the raw URL is
                // returned with its query string.
                if (HttpContext.Current.Request != null)
                {
                    try
                    {
                        tempReturn = HttpContext.Current.Request.RawUrl;
                    }
                    catch
                    {
                        tempReturn = "";
                    }
                }
                return (tempReturn);
            }
        }

        public static string SessionId
        {
            get
            {
                string tempReturn = string.Empty;
                // Guards on Session rather than Request, so pages or handlers without session
                // state get "".
                if (HttpContext.Current.Session != null)
                {
                    try
                    {
                        tempReturn = HttpContext.Current.Session.SessionID;
                    }
                    catch
                    {
                        tempReturn = "";
                    }
                }
                return (tempReturn);
            }
        }

        public static string Url
        {
            get
            {
                string tempReturn = string.Empty;
                if (HttpContext.Current.Request != null)
                {
                    try
                    {
                        tempReturn = HttpContext.Current.Request.Url.AbsolutePath;
                    }
                    catch
                    {
                        tempReturn = "";
                    }
                }
                return (tempReturn);
            }
        }

        public static string UrlReferrer
        {
            get
            {
                string tempReturn = string.Empty;
                if (HttpContext.Current.Request != null)
                {
                    try
                    {
                        // The extra null checks cover a missing referrer header, which leaves the
                        // result "". The catch below swallows any exception and also leaves "".
                        if (HttpContext.Current != null && HttpContext.Current.Request != null && HttpContext.Current.Request.UrlReferrer != null)
                            tempReturn = HttpContext.Current.Request.UrlReferrer.AbsolutePath;
                    }
                    catch (Exception)
                    {
                    }
                }
                return(tempReturn);
            }
        }

        public static string UserAgent
        {
            get
            {
                string tempReturn = string.Empty;
                if (HttpContext.Current.Request != null)
                {
                    try
                    {
                        // HttpRequest.UserAgent is null when the browser sends no User-Agent
                        // header. That null passes through unchanged, because only an exception
                        // resets the value to "".
                        tempReturn = HttpContext.Current.Request.UserAgent;
                    }
                    catch
                    {
                        tempReturn = "";
                    }
                }
                return (tempReturn);
            }
        }

        public static string UserHostAddress
        {
            get
            {
                string tempReturn = string.Empty;
                if (HttpContext.Current.Request != null)
                {
                    try
                    {
                        // A null from the request is returned as is. The empty-string default
                        // applies only when there is no request or the read throws.
                        tempReturn = HttpContext.Current.Request.UserHostAddress;
                    }
                    catch
                    {
                        tempReturn = "";
                    }
                }
                return (tempReturn);
            }
        }

        public static string UserHostName
        {
            get
            {
                string tempReturn = string.Empty;
                if (HttpContext.Current.Request != null)
                {
                    try
                    {
                        // Only an exception or a missing request produces "". Any value the
                        // request gives, including null, is returned unchanged.
                        tempReturn = HttpContext.Current.Request.UserHostName;
                    }
                    catch
                    {
                        tempReturn = "";
                    }
                }
                return (tempReturn);
            }
        }
    }
}
