/*
 * Defines three attribute classes that carry descriptive text as public string properties, and an
 * enum of rights whose every member is tagged with RightAttribute giving a description, a
 * dot-separated category and the value type "Boolean". The attributes hold data only: each
 * constructor copies its arguments into settable properties, and nothing here validates or reads
 * them, so the metadata is reachable only by reflecting over the enum's fields. Enum members take
 * implicit integer values from their position, so their numbers follow declaration order rather
 * than category.
 */
using System;
using System.Collections;
using System.Collections.Generic;

namespace Benchmark.Business.Config
{
  /// <summary>
  /// Pairs a readable description with a category string. No AttributeUsage is declared, so the
  /// language defaults apply: it can be placed on any target, at most once per target, and is
  /// inherited.
  /// </summary>
  public class WebRightAttribute : Attribute
  {
    /// <summary>
    /// Gets or sets the Description.
    /// </summary>
    /// <value>The Description.</value>
    public string Description { get; set; }

    /// <summary>
    /// Free-form text with no format enforced; the dotted paths seen on the Rights members come
    /// only from the strings passed in.
    /// </summary>
    public string Category { get; set; }

    /// <summary>
    /// Both arguments are positional when the attribute is applied, so they must be compile-time
    /// constants given in description-then-category order; a null is stored as is, since nothing
    /// checks it.
    /// </summary>
    public WebRightAttribute(string description, string category)
    {
      Description = description;
      Category = category;
    }
  }

  /// <summary>
  /// The attribute applied to every Rights member; it adds a third string naming the kind of value
  /// a right holds. It has the same default usage rules, so a second Right attribute on one member
  /// would not compile.
  /// </summary>
  public class RightAttribute : Attribute
  {
    /// <summary>
    /// Gets or sets the Description.
    /// </summary>
    /// <value>The Description.</value>
    public string Description { get; set; }

    public string Category { get; set; }

    /// <summary>
    /// Stored as text, not as a System.Type, so it is never checked against a real type; every
    /// Rights member passes "Boolean".
    /// </summary>
    public string Type { get; set; }

    /// <summary>
    /// All three parameters are strings, so swapping category and type at an application site still
    /// compiles and silently stores each value in the wrong property; keep the description,
    /// category, type order.
    /// </summary>
    public RightAttribute(string description, string category, string type)
    {
      Description = description;
      Category = category;
      Type = type;
    }
  }

  /// <summary>
  /// Describes a configurable setting: besides description and category it records a data type name
  /// and a default value, both as plain strings.
  /// </summary>
  public class SettingAttribute : Attribute
  {
    /// <summary>
    /// Gets or sets the Description.
    /// </summary>
    /// <value>The Description.</value>
    public string Description { get; set; }

    /// <summary>
    /// Gets or sets the Default.
    /// </summary>
    /// <value>The Default.</value>
    public string DefaultValue { get; set; }

    public string Category { get; set; }

    /// <summary>
    /// Names the type that DefaultValue should be read as; turning the default text into that type
    /// is left to whatever reads the attribute.
    /// </summary>
    public string DataType { get; set; }

    /// <summary>
    /// The parameter order (description, category, dataType, defaultValue) differs from the order
    /// the body assigns them; positional arguments follow the parameter list, so the data type
    /// comes before the default.
    /// </summary>
    public SettingAttribute(string description, string category, string dataType, string defaultValue)
    {
      this.Description = description;
      this.Category = category;
      this.DefaultValue = defaultValue;
      this.DataType = dataType;
    }
  }

  /// <summary>
  /// Each member is a right described by its RightAttribute. With no explicit values, the compiler
  /// numbers members from 0 in declaration order, so the 184 members run 0 to 183. Inserting or
  /// reordering a member shifts every later number, so any stored integer form of a right would
  /// then map to a different member; adding new members at the end keeps existing numbers.
  /// </summary>
  public enum Rights
  {
    /// <summary>
    /// First member, so its underlying value is 0; it is also default(Rights), the value an
    /// unassigned Rights field holds or a cast of 0 yields.
    /// </summary>
    [Right("View Case Process Actions", "Web.CaseInformation", "Boolean")]
    WebViewCaseProcessActions,
    [Right("View Case Compliances. ", "Web.CaseInformation", "Boolean")]
    WebViewCaseCompliances,
    [Right("View Party Disposition Detail.", "Web.CaseInformation", "Boolean")]
    WebViewPartyDispositionDetail,
    [Right("View Appearance Reason", "Web.CaseInformation", "Boolean")]
    WebViewAppearanceReason,
    /// <summary>
    /// Value 4: counting WebViewCaseProcessActions as 0, WebViewCaseCompliances as 1,
    /// WebViewPartyDispositionDetail as 2 and WebViewAppearanceReason as 3 puts this member at 4.
    /// </summary>
    [Right("Access to Case Lists on Dashboard", "Web.CaseLists.Access", "Boolean")]
    CaseListAccess,
    [Right("Access to Document Search (OCR) on Case", "Web.OCRDocumentSearch", "Boolean")]
    DocumentSearchOCR,
    /// <summary>
    /// These three e-filing rights are adjacent, but more members with the same Web.E-Filing
    /// category appear far below, so gathering a category means filtering on the attribute, not
    /// taking a range of values.
    /// </summary>
    [Right("Allow User to e-File on Existing Case (Party on the case)", "Web.E-Filing", "Boolean")]
    eFileExistingCase,
    [Right("Allow User to e-File on Existing Case (Not a Party on the case)", "Web.E-Filing", "Boolean")]
    eFileExistingCaseNotInvolved,
    [Right("Allow User to e-File New Cases", "Web.E-Filing", "Boolean")]
    eFileNewCase,
    [Right("View Cases Marked Hide From Web", "Web.CaseSecurity", "Boolean")]
    ViewCaseMarkedHideFromWeb,
    /// <summary>
    /// These note rights use a CaseManagement category rather than a Web one, while their
    /// descriptions state they also govern web notes; the category prefix alone does not separate
    /// web rights from others.
    /// </summary>
    [Right("Ability To View/Edit Court Notes (Also applies to Web Notes)", "CaseManagement.Notes", "Boolean")]
    ViewEditCourtNote,
    [Right("Ability To View/Edit Judge Notes (Also applies to Web Notes)", "CaseManagement.Notes", "Boolean")]
    ViewEditJudgeNote,
    [Right("Ability To View/Edit Private Notes (Also applies to Web Notes)", "CaseManagement.Notes", "Boolean")]
    ViewEditPrivateNote,
    [Right("Access Case Notes Tab", "Web.CaseNotes", "Boolean")]
    WebCaseNotesAccess,
    [Right("Case Party Access", "Web.CasePartyAccess", "Boolean")]
    WebCasePartyAccess,
    [Right("Allow User to Search for Juvenile Cases", "Web.JuvenileAccess", "Boolean")]
    WebSearchJuvenile,
    [Right("View Additional Addresses on Party Detail Screen", "Web.PartyInformation", "Boolean")]
    AdditionalAddresses,
    [Right("View Additional Names on Party Detail Screen", "Web.PartyInformation", "Boolean")]
    AdditionalNames,
    /// <summary>
    /// Several party fields use bare names such as Address, Height and Other; ToString on the
    /// member returns exactly this text, so only the attribute description shows that it is a
    /// viewing right.
    /// </summary>
    [Right("View Address", "Web.PartyInformation", "Boolean")]
    Address,
    [Right("Allow User to View All Juvenile Case Detail", "Web.JuvenileAccess", "Boolean")]
    WebViewAllJuvenileDetail,
    [Right("Access File Request Tab", "Web.CaseTabs", "Boolean")]
    WebViewCaseFileRequests,
    [Right("View Charge Reopen Information (New)", "Web.CaseInformation", "Boolean")]
    WebViewChargeReopens,
    [Right("View Charges and Disposition Tab on Party Detail Screen", "Web.PartyInformation", "Boolean")]
    ChargesDispositions,
    [Right("View Date of Birth", "Web.PartyInformation", "Boolean")]
    DateOfBirth,
    [Right("View Drivers License Number", "Web.PartyInformation", "Boolean")]
    DriverLicenseNumber,
    [Right("View Eye Color", "Web.PartyInformation", "Boolean")]
    EyeColor,
    [Right("View Fees and Assessments Tab on Party Detail Screen", "Web.PartyInformation", "Boolean")]
    FeesAssessments,
    [Right("View Hair Color", "Web.PartyInformation", "Boolean")]
    HairColor,
    [Right("View Height", "Web.PartyInformation", "Boolean")]
    Height,
    /// <summary>
    /// The Web.ImageSecurity rights are spread across the enum, here and further down, and can be
    /// collected together only through their shared category string.
    /// </summary>
    [Right("View Hidden Docket Entries", "Web.ImageSecurity", "Boolean")]
    WebViewHiddenDockets,
    [Right("View Hidden Pages", "Web.ImageSecurity", "Boolean")]
    WebViewHiddenPages,
    [Right("View All Non-Hidden Images", "Web.ImageSecurity", "Boolean")]
    WebViewImagesAlways,
    [Right("View Mug Shots", "Web.PartyInformation", "Boolean")]
    WebViewMugShot,
    [Right("View Original (Non-Redacted) Images", "Web.ImageSecurity", "Boolean")]
    WebViewOriginalImages,
    [Right("View Other Characteristics", "Web.PartyInformation", "Boolean")]
    Other,
    [Right("View Phone Number", "Web.PartyInformation", "Boolean")]
    PhoneNumber,
    [Right("View Social Securty Number", "Web.PartyInformation", "Boolean")]
    SocialSecurityNumber,
    [Right("View Weight", "Web.PartyInformation", "Boolean")]
    Weight,
    [Right("View Sealed Case Docket", "CaseManagement.Dockets", "Boolean")]
    ViewSealedCaseDocket,
    [Right("View Sealed Cases", "Web.CaseSecurity", "Boolean")]
    WebSealedCaseAccess,
    [Right("View Expunged Cases", "Web.CaseSecurity", "Boolean")]
    WebExpungedCaseAccess,
    [Right("View Confidential Cases", "Web.CaseSecurity", "Boolean")]
    WebConfidentialCaseAccess,
    [Right("View Case Fees", "Web.CaseInformation", "Boolean")]
    WebViewCaseFees,
    [Right("Access Payment Plan Tab", "Web.CaseTabs", "Boolean")]
    WebCasePaymentPlansAccess,
    [Right("Show Related Cases on History Tab", "Web.CaseInformation", "Boolean")]
    WebRelatedCasesAccess,
    [Right("Allow web user to continue case events from Case details screen", "Web.CourtDocket", "Boolean")]
    WebCanContinueSelfCaseEventsOnly,
    [Right("Allow Calendar Administration", "Web.Calendar", "Boolean")]
    WebCalendarAdministration,
    /// <summary>
    /// Value 47, taken from its position; the description makes this a choice of database rather
    /// than a screen feature, yet it is typed Boolean like the rest.
    /// </summary>
    [Right("Allows web user access to the judicial DB instead of the replicated DB.", "Web.WebAccess", "Boolean")]
    UseJudicialDB,
    [Right("View Full DOB (Month/Day/Year)", "Web.PartyInformation", "Boolean")]
    WebViewDOB,
    [Right("View Email Address", "Web.PartyInformation", "Boolean")]
    WebPartyEmailAddressAccess,
    [Right("Allow web user to add case parties from Case details screen if they are part of the case", "Web.CaseInformation", "Boolean")]
    WebCanAddSelfCasePartiesOnly,
    [Right("Access to Document Search (OCR) on Dashboard", "Web.OCRDocumentSearch", "Boolean")]
    WebDocumentSearchAccess,
    [Right("Access Reports Menu on Search Screen", "Web.Search", "Boolean")]
    WebSearchReportsAccess,
    [Right("View PIN Column on Search Results", "Web.Search", "Boolean")]
    WebSearchPINColumn,
    [Right("View SSN Column on Search Results", "Web.Search", "Boolean")]
    WebSearchSSNColumn,
    /// <summary>
    /// Members whose names begin with Disallow invert the usual sense: a user holding the right
    /// loses the described search ability instead of gaining it, so checks on these read the other
    /// way round.
    /// </summary>
    [Right("Disallow court type search on web", "Web.Search", "Boolean")]
    WebDisallowCourtTypeSearch,
    [Right("Disallow case type search on web", "Web.Search", "Boolean")]
    WebDisallowCaseTypeSearch,
    [Right("Disallow division search on web", "Web.Search", "Boolean")]
    WebDisallowDivisionSearch,
    [Right("Disallow statute search on web", "Web.Search", "Boolean")]
    WebDisallowStatuteSearch,
    [Right("View Docket Code", "Web.Dockets", "Boolean")]
    WebCaseDocketsViewDocketCode,
    /// <summary>
    /// The name is a double negative, disallowing the hiding of the captcha, which the description
    /// states plainly as showing the captcha on the search screen.
    /// </summary>
    [Right("Show captcha on the search screen", "Web.Search", "Boolean")]
    WebDisallowHideSearchCaptcha,
    [Right("Access to Remark column on Court Dockets Cases", "Web.CourtDocket", "Boolean")]
    WebCourtDocketRemarkColumnAccess,
    /// <summary>
    /// Value 62. Although the name speaks of searching, the description covers web access as a
    /// whole, so the description is the better guide to its scope.
    /// </summary>
    [Right("Disallow Benchmark Web Access", "Web.WebAccess", "Boolean")]
    WebDisallowSearching,
    [Right("Access to update docket code in document template generation", "Web.DocumentTemplates", "Boolean")]
    WebDocumentTemplateUpdateDocketCodeAccess,
    [Right("Access to editing case party email addresses", "Web.CaseInformation", "Boolean")]
    WebEditCaseEmailAddress,
    [Right("View Citation Number", "Web.CaseInformation", "Boolean")]
    WebViewCitationNumber,
    [Right("View Booking Number", "Web.CaseInformation", "Boolean")]
    WebViewBookingNumber,
    [Right("View Web Links in Dashboard", "Web.CaseInformation", "Boolean")]
    WebViewLinks,
    [Right("Access to Document Templates Generation", "Web.DocumentTemplates", "Boolean")]
    WebDocumentTemplateGenerationAccess,
    [Right("Access to Reports for Case Lists", "Web.CaseLists.Access", "Boolean")]
    WebCaseListReportsAccess,
    [Right("Access List Actions for Case Lists", "Web.CaseLists.Access", "Boolean")]
    WebCaseListActionAccess,
    [Right("Allow Mass Event Scheduling on Case List", "Web.CaseLists.Access", "Boolean")]
    WebCaseListMassScheduleAccess,
    [Right("Access to Documents (Queue) on Dashboard", "Web.DocumentQueue", "Boolean")]
    WebDocumentRoutingAccess,
    [Right("Access to Today View on Dashboard", "Web.TodayView", "Boolean")]
    WebTodayViewAccess,
    [Right("Access to Judicial Tasks on Dashboard", "Web.JudicialTasks", "Boolean")]
    WebJudicialTasksAccess,
    [Right("Web View Audit", "Web.Audit", "Boolean")]
    WebViewAudit,
    [Right("Web Roles Administration Access", "Web.Roles", "Boolean")]
    WebRolesAdministrationAccess,
    [Right("Web Watch List Access", "Web.WatchList", "Boolean")]
    WebWatchListAccess,
    [Right("Notification Cases on the Web", "Web.NotificationCases", "Boolean")]
    WebCaseSubscribedListAccess,
    /// <summary>
    /// The underscore is part of the identifier, so comparisons against member names must include
    /// it; its value is 79.
    /// </summary>
    [Right("Access to Calendar on Dashboard", "Web.Calendar", "Boolean")]
    Web_PartyViewWebMyCalendar,
    [Right("Send Email", "Web.Email", "Boolean")]
    WebSendEmail,
    [Right("Access Charges Tab", "Web.CaseTabs", "Boolean")]
    WebCaseChargesAccess,
    [Right("Access Citations Tab", "Web.CaseTabs", "Boolean")]
    WebCaseCitationsAccess,
    [Right("Access Bonds Tab", "Web.CaseTabs", "Boolean")]
    WebCaseBondsAccess,
    [Right("Access Emails Tab", "Web.CaseTabs", "Boolean")]
    WebCaseEmailAccess,
    [Right("Access to the probation tab on the web", "Web.CourtCaseWeb", "Boolean")]
    WebProbationTabAccess,
    [Right("Allow Customized Party Matching on Case", "Web.CaseInformation", "Boolean")]
    WebMatchingCasesAccess,
    [Right("Show DOD column on the Details Party Grid", "Web.CaseInformation", "Boolean")]
    WebPartyDODAccess,
    [Right("Allow User to Edit Party Address", "Web.PartyInformation", "Boolean")]
    WebEditPartyAddress,
    [Right("Access to Party DOB search", "Web.Search", "Boolean")]
    WebDateOfBirthSearchAccess,
    [Right("Appearance information is required to be entered when adding a case to an event", "Web.Calendar", "Boolean")]
    WebCaseEventAppearanceInformationRequired,
    [Right("Allow Attorney to Schedule Cases to Calendar", "Web.Calendar", "Boolean")]
    WebAttorneyCalendarScheduleAccess,
    [Right("Access to edit remark for case events on the web.", "Web.Calendar", "Boolean")]
    WebAddCaseEventRemark,
    [Right("Access to Personal Events on Calendar", "Web.Calendar", "Boolean")]
    WebCalendarPersonalEventAccess,
    [Right("Allow Calendar Reports Access", "Web.Calendar", "Boolean")]
    WebCalendarReportsAccess,
    [Right("Ability to Edit Appearance Information on the Web", "Web.CaseInformation", "Boolean")]
    WebEditCaseEventAppearance,
    [Right("Access to Court Docket Filters", "Web.CourtDocket", "Boolean")]
    ViewCourtDocketResultFilter,
    /// <summary>
    /// More Web.E-Filing members, placed apart from those near the top; these are disallow rules,
    /// so holding one removes that payment option from web e-files.
    /// </summary>
    [Right("Disallow credit card for web efiles", "Web.E-Filing", "Boolean")]
    WebEFile_DisallowCreditCard,
    [Right("Disallow escrow for web efiles", "Web.E-Filing", "Boolean")]
    WebEFile_DisallowEscrow,
    [Right("Disallow fee waiver for web efiles", "Web.E-Filing", "Boolean")]
    WebEFile_DisallowFeeWaiver,
    /// <summary>
    /// Value 100. Its description covers all web search, while the members that follow each cover a
    /// single kind of search.
    /// </summary>
    [Right("Disallow all search on web", "Web.Search", "Boolean")]
    WebDisallowAllSearch,
    [Right("Disallow name search on web", "Web.Search", "Boolean")]
    WebDisallowNameSearch,
    [Right("Disallow case number search on web", "Web.Search", "Boolean")]
    WebDisallowCaseNumberSearch,
    [Right("Disallow citation number search on web", "Web.Search", "Boolean")]
    WebDisallowCitationNumberSearch,
    [Right("Disallow citation vehicle tag number search on web", "Web.Search", "Boolean")]
    WebDisallowCitationVehicleTagNumberSearch,
    [Right("Disallow SAO case number search on web", "Web.Search", "Boolean")]
    WebDisallowSAOCaseNumberSearch,
    [Right("Disallow arresting case number search on web", "Web.Search", "Boolean")]
    WebDisallowArrestingCaseNumberSearch,
    [Right("Disallow warrant number search on web", "Web.Search", "Boolean")]
    WebDisallowWarrantNumberSearch,
    [Right("Disallow drivers license number search on web", "Web.Search", "Boolean")]
    WebDisallowDriverLicenseNumberSearch,
    [Right("Disallow booking number search on web", "Web.Search", "Boolean")]
    WebDisallowBookingNumberSearch,
    [Right("Disallow OBTS number search on web", "Web.Search", "Boolean")]
    WebDisallowOBTSNumberSearch,
    [Right("Disallow attorney bar number search on web", "Web.Search", "Boolean")]
    WebDisallowAttorneyBarNumberSearch,
    [Right("Disallow date search on web", "Web.Search", "Boolean")]
    WebDisallowDateSearch,
    [Right("Disallow party birth year search on web", "Web.Search", "Boolean")]
    WebDisallowPartyBirthYearSearch,
    [Right("Disallow party type search on web", "Web.Search", "Boolean")]
    WebDisallowPartyTypeSearch,
    [Right("Access to Property Address Search", "Web.Search", "Boolean")]
    WebPropertyAddressSearchAccess,
    [Right("Access to Election and Demand Search", "Web.Search", "Boolean")]
    WebElectionDemandSearchAccess,
    [Right("Access to Law Firm Search", "Web.Search", "Boolean")]
    WebLawFirmSearchAccess,
    [Right("Access to Unpaid Principal Balance Search", "Web.Search", "Boolean")]
    WebUnpaidPrincipleBalanceSearchAccess,
    [Right("Access to Attorney File Number Search", "Web.Search", "Boolean")]
    WebAttorneyFileNumberSearchAccess,
    [Right("Web Work Queue Administration", "Web.WorkQueue", "Boolean")]
    WebWorkQueueAdministration,
    [Right("View Confidential Address", "CaseManagement.Parties", "Boolean")]
    ViewConfidentialAddress,
    /// <summary>
    /// The sealed, expunged and confidential party rights each have a case-level counterpart
    /// further down that uses the same category string (Seal, Expunge, Confidential).
    /// </summary>
    [Right("Determines whether or not user is allowed to view sealed party information", "CaseManagement.Seal", "Boolean")]
    AllowViewSealedParty,
    [Right("Determines whether or not user is allowed to view expunged party information", "CaseManagement.Expunge", "Boolean")]
    AllowViewExpungedParty,
    [Right("Determines whether or not a user is allowed to view confidential party information", "CaseManagement.Confidential", "Boolean")]
    AllowViewConfidentialParty,
    [Right("View Party Disposition", "Web.CaseInformation", "Boolean")]
    WebViewPartyDisposition,
    [Right("Deny Access to Court Docket on Dashboard", "Web.CourtDocket", "Boolean")]
    WebDenyCourtDocketAccess,
    [Right("Access to Document Templates Management", "Web.DocumentTemplates", "Boolean")]
    WebDocumentTemplatesManagementAccess,
    [Right("Access to My Open Cases on Dashboard", "Web.MyOpenCases", "Boolean")]
    WebMyOpenCasesAccess,
    [Right("Access to Reports on the web", "Web.Reports", "Boolean")]
    WebReportsAccess,
    [Right("Disallow access to Recent Cases section", "Web.RecentCases", "Boolean")]
    WebDisallowRecentCasesAccess,
    [Right("Allow Anonymous User To Register", "Web.WebAccess", "Boolean")]
    WebRegister,
    [Right("View Original Images", "CaseManagement.Images", "Boolean")]
    ViewOriginalImages,
    [Right("Gives user ability to check on/off the Send to Collections checkbox on the case details screen", "CaseManagement.Tabs", "Boolean")]
    AllowCheckSendToCollections,
    [Right("View Images Only When User is Party to the Case", "Web.ImageSecurity", "Boolean")]
    WebViewSelfImagesOnly,
    [Right("Auto-Dispose Case", "CaseManagement.AutoDisposeCase", "Boolean")]
    AutoDisposeCase,
    [Right("Delete a Payment Plan", "Cashiering.PaymentPlans", "Boolean")]
    DeletePaymentPlan,
    /// <summary>
    /// Value 137; it shares the CaseManagement.Seal category with AllowViewSealedParty but governs
    /// the case itself rather than party information.
    /// </summary>
    [Right("Determines whether or not user is allowed to view a sealed case", "CaseManagement.Seal", "Boolean")]
    AllowViewSealedCase,
    [Right("Determines whether or not user is allowed to view an expunged case", "CaseManagement.Expunge", "Boolean")]
    AllowViewExpungedCase,
    [Right("Determines whether or not user is allowed to view a confidential case", "CaseManagement.Confidential", "Boolean")]
    AllowViewConfidentialCase,
    [Right("View Original Images if you are party on the case", "Web.ImageSecurity", "Boolean")]
    WebViewSelfOriginalImages,
    [Right("View Public Events", "Web.CourtDocket", "Boolean")]
    WebViewPublicEvents,
    [Right("View Current Auction Date column on search grid", "Web.Search", "Boolean")]
    WebViewCurrentAuctionDate,
    [Right("View Date Of Election and Demand column on search grid", "Web.Search", "Boolean")]
    WebViewDateOfElectionAndDemand,
    [Right("View Original Note Amount column on search grid", "Web.Search", "Boolean")]
    WebViewOriginalNoteAmount,
    [Right("View Property Address column on search grid", "Web.Search", "Boolean")]
    WebViewPropertyAddress,
    [Right("View Images if user is a court appointed party", "Web.ImageSecurity", "Boolean")]
    WebViewCourtAppointedOnly,
    [Right("Delete Pending Case File Requests", "Web.CaseFileRequest", "Boolean")]
    WebDeletePendingCaseFileRequests,
    [Right("View Summary column on search grid", "Web.Search", "Boolean")]
    WebDisallowSearchSummaryColumn,
    [Right("Disallow access to schedule a case event from the Case Details screen", "Web.Calendar", "Boolean")]
    WebDisallowScheduleCaseToEvent,
    [Right("Access Foreclosure Tab", "Web.CaseTabs", "Boolean")]
    WebCaseForeclosureAccess,
    [Right("Access Redemption Tab", "Web.CaseTabs", "Boolean")]
    WebCaseRedemptionAccess,
    [Right("Access Cure Tab", "Web.CaseTabs", "Boolean")]
    WebCaseCureAccess,
    [Right("Access Evidence Tab", "Web.CaseTabs", "Boolean")]
    WebEvidenceTabAccess,
    [Right("View Calendar Personal Feed", "Web.Calendar", "Boolean")]
    WebCalendarPersonalFeed,
    [Right("Show disclaimer before searching", "Web.Search", "Boolean")]
    WebShowSearchDisclaimer,
    [Right("Access to Case Status Search", "Web.Search", "Boolean")]
    WebCaseStatusSearchAccess,
    [Right("Access to Breach Statements Administration", "Web.Setting", "Boolean")]
    WebBreachStatementAdministration,
    [Right("View Case Types Marked Hide From Web", "Web.CaseSecurity", "Boolean")]
    ViewCaseTypeMarkedHideFromWeb,
    [Right("View All Case Parties on the Web Summary screen", "Web.CaseInformation", "Boolean")]
    WebViewAllCaseParties,
    [Right("View deactivated attorneys on the web", "Web.Case", "Boolean")]
    WebViewDeactivatedAttorneys,
    [Right("Access to Active Process Actions", "Web.Case", "Boolean")]
    Web_ViewActiveProcessActions,
    [Right("Access to the Image Viewer", "Web.ImageViewer", "Boolean")]
    WebImageViewerAccess,
    [Right("Access to Case Garnishments", "Web.Case", "Boolean")]
    WebViewCaseGarnishments,
    [Right("Access to Case Registry", "Web.Case", "Boolean")]
    WebViewCaseRegistry,
    [Right("Access to Case Re-Opens", "Web.Case", "Boolean")]
    WebCaseReopens,
    [Right("Access to UCR Information", "Web.Case", "Boolean")]
    WebViewUCRInformation,
    [Right("Access to Document Stamping", "Web.Document", "Boolean")]
    WebAllowDocumentStamping,
    [Right("Access to Search Court Type, Case Type, Division Groupings", "Web.Search", "Boolean")]
    WebSearchGrouping,
    /// <summary>
    /// This member and the next are the only two whose category is the bare string "Web" with no
    /// sub-part, so splitting their category on the dot yields a single segment.
    /// </summary>
    [Right("Access to Purchase documents on the web", "Web", "Boolean")]
    WebDocumentPurchase,
    [Right("Access to Purchase subscriptions on the web", "Web", "Boolean")]
    WebSubscriptionPurchase,
    [Right("Access to Search Court Type, Case Type, Division Groupings Administration", "Web.Search", "Boolean")]
    WebSearchGroupingAdministration,
    [Right("Access to View Quick search option", "Web.Search", "Boolean")]
    WebQuickSearch,
    /// <summary>
    /// Another double negative: the description states that holding it shows watermarks, meaning
    /// the user is not allowed watermark-free images.
    /// </summary>
    [Right("Show watermarks on documents viewed on the web.", "Web.ImageSecurity", "Boolean")]
    WebDisallowWatermarkFreeImage,
    [Right("Disallow access to hidden images for cases party is involved", "Web.ImageSecurity", "Boolean")]
    WebDisallowViewSelfHiddenImages,
    [Right("Ability To View/Edit Prosecutor Notes (Also applies to Web Notes)", "CaseManagement.Notes", "Boolean")]
    ViewEditProsecutorNote,
    [Right("Access to cancel events on the web", "Web.Calendar", "Boolean")]
    WebCancelEvent,
    [Right("Access to cases that are marked HideFromWeb when party is part of the case", "Web.Case", "Boolean")]
    CasePartyAccessHideFromWeb,
    [Right("Access to notify clerk of issues", "Web.Case", "Boolean")]
    WebNotifyClerk,
    [Right("Access to Review Column in Documents queue", "Web.Document", "Boolean")]
    WebDocumentsReviewColumn,
    [Right("Submit online applications", "Web.Applications", "Boolean")]
    WebCourtTypeApplications,
    [Right("View Bond Amount Available on the Summary Screen", "Web.CaseInformation", "Boolean")]
    WebViewBondAmountAvailable,
    [Right("View Continuances on Court Docket Case Screen", "Web.CaseInformation", "Boolean")]
    WebViewCourtDocketContinuances,
    /// <summary>
    /// Last member, value 183, with no trailing comma; a new right added after it needs a comma
    /// here and leaves every earlier value unchanged.
    /// </summary>
    [Right("Resubmit Rejected E-Filing", "Web.E-Filing", "Boolean")]
    WebResubmitRejectedeFilings
  }
}
