/*
 * Lists the named configuration keys the business layer knows about, one enum member per key, each
 * tagged with a Setting attribute that carries four strings: a description, a dotted group name
 * such as "Web.eFile" or "Email.SMTP", a type word, and a default value. Every default is written
 * as text, whatever the type word says, so a Boolean default such as "False" or an Integer default
 * such as "5" is held as a string. Type words appear as both "string" and "String", and Boolean
 * defaults appear as "False", "false", "true" and once as "0".
 */
namespace Benchmark.Business.Config {
    /// <summary>
    /// No member has an explicit value, so each one's underlying number follows declaration order
    /// (ImageWebServiceEndPoint is 0, WebPublicIPs is 1, and so on); inserting, removing or
    /// reordering a member shifts the number of every member after it, which matters anywhere the
    /// numeric value rather than the name is stored or compared.
    /// </summary>
    public enum Settings {
        [Setting("Web Service URL image retrieval",
            "Dockets",
            "string",
            "")]
        ImageWebServiceEndPoint,

        [Setting(
             "Ips for CourtCaseWeb to consider as valid, form of IP/CIDR, IP, IP Netmask, or IP-IP separated by commas",
             "Web.Security",
             "String",
             "127.0.0.1,192.168.0.0/16")]
        WebPublicIPs,

        [Setting("SiteKey for ReCaptcha", "Web", "String", "")]
        WebReCaptchaSiteKey,

        [Setting("SecretKey for ReCaptcha", "Web", "String", "")]
        WebReCaptchaSecretKey,

        [Setting("SiteKey for HCaptcha", "Web", "String", "")]
        WebHCaptchaSiteKey,

        [Setting("SecretKey for HCaptcha", "Web", "String", "")]
        WebHCaptchaSecretKey,

        /// <summary>
        /// An empty default leaves the captcha type unset; the description names Default and
        /// ReCaptcha as choices, while the HCaptcha keys above are declared alongside the ReCaptcha
        /// pair.
        /// </summary>
        [Setting(
            "Type of Captcha to use on the web (Default, ReCaptcha)",
            "Web",
            "String",
            "")]
        WebCaptchaType,

        [Setting("Key used to generate digest on the web", "Web", "String", "")]
        WebCountyKey,

        [Setting(
            "Message displayed at the bottom of the email input pop up.",
            "Web",
            "String",
            "If you do not provide an email address, please check back in 3 business days.")]
        ViewOnRequestNoEmailMessage,

        [Setting("History tab text on Web Case Details screen", "Web", "String", "History")]
        WebHistoryTabText,

        [Setting("Message for the public on the web", "Web", "String", "")]
        WebPublicMessage,

        /// <summary>
        /// The default here is "0" even though the description calls this a message; the threshold
        /// it refers to is WebEFileEscrowMinimumThreshold further down.
        /// </summary>
        [Setting(
            "Message to show when minimum is not met when creating a new efile",
            "Web.EFile",
            "String",
            "0")]
        WebEFileEscrowMinimumThresholdMessage,

        [Setting("smtp host", "Email.SMTP", "string", "")]
        SmtpHost,

        /// <summary>
        /// The port is declared with the type word "string" and an empty default, not as an
        /// Integer.
        /// </summary>
        [Setting("smtp port", "Email.SMTP", "string", "")]
        SmtpPort,

        [Setting(
            "username to use when sending emails via smtp",
            "Email.SMTP",
            "string",
            "")]
        SmtpUser,

        [Setting(
            "password to use when sending emails via smtp",
            "Email.SMTP",
            "string",
            "")]
        SmtpPassword,

        [Setting("smtp domain", "Email.SMTP", "string", "")]
        SmtpDomain,

        [Setting("Web Law Firm register button text", "Web", "String", "")]
        WebRegisterLawFirmButtonText,

        [Setting("Web Law Firm register title text", "Web", "String", "")]
        WebRegisterLawFirmHelperText,

        [Setting("Web Attorney register button text", "Web", "String", "")]
        WebRegisterAttorneyButtonText,

        [Setting("Web Attorney register title text", "Web", "String", "")]
        WebRegisterAttorneyHelperText,

        [Setting("Web Public register button text", "Web", "String", "")]
        WebRegisterPublicButtonText,

        [Setting("Web Public register title text", "Web", "String", "")]
        WebRegisterPublicHelperText,

        [Setting(
            "Show/hide a field named \"Docket Code\" that displays the corresponding Docket Code of the Docket Text.",
            "Dockets",
            "Boolean",
            "False")]
        CaseDocketShowDocketCode,

        /// <summary>
        /// The limit covers all attached documents together, not each file; with the default of 5,
        /// three 2 MB documents (6 MB combined) would exceed it. It is read alongside
        /// WebCaseEmailAttachDocuments below, whose default of "false" has documents sent as a
        /// link.
        /// </summary>
        [Setting(
            "Attach case email documents combined size limit, in MB.",
            "Web",
            "Integer",
            "5")]
        WebCaseEmailAttachDocumentsSizeLimit,

        [Setting(
            "Attach case email documents instead of sending a link.",
            "Web",
            "Boolean",
            "false")]
        WebCaseEmailAttachDocuments,

        [Setting("Court Result Key to use for continued case events", "Web", "String", "")]
        WebCaseEventContinuedKey,

        /// <summary>
        /// The group name "No Longer Used" marks this key, but the member still holds its place in
        /// the numbering, so removing it would renumber every later member.
        /// </summary>
        [Setting(
            "Help text for the ALL Search on the web application",
            "No Longer Used",
            "String",
            "Select options such as Court Type or Party Type")]
        AllSearchHelp,

        [Setting(
            "Help text for the Name Search on the web application",
            "Web",
            "String",
            "Enter Name (Last, First)")]
        NameSearchHelp,

        /// <summary>
        /// The help text describes a case number as a year, a case type and a six-digit number, as
        /// in "2004 TR 000123".
        /// </summary>
        [Setting(
            "Help text for the Case Number Search on the web application",
            "Web",
            "String",
            "Case Number must be in formay Year Case Type Six digit number like (2004 TR 000123)")]
        CaseNumberSearchHelp,

        [Setting(
            "Help text for the Citation Number search on the web application",
            "Web",
            "String",
            "Enter the Citation Number")]
        CitationNumberSearchHelp,

        [Setting(
            "Help text for the Citation Vehicle Tag Number search on the web application",
            "Web",
            "String",
            "Search for any outstanding (not closed) cases associated to the target tag number.")]
        CitationVehicleTagNumberHelp,

        [Setting(
            "Help text for the Booking Number Search on the web application",
            "Web",
            "String",
            "Enter the Booking Number")]
        BookingNumberSearchHelp,

        [Setting(
            "Help text for the OBTS Number Search on the web application",
            "Web",
            "String",
            "Enter the OBTS Number")]
        OBTSNumberSearchHelp,

        [Setting(
            "Help text for the Attorney Bar Number Search on the web application",
            "Web",
            "String",
            "Enter the Attorney Bar Number")]
        AttorneyBarNumberSearchHelp,

        [Setting(
            "Help text for the SAO Case Number Search on the web application",
            "Web",
            "String",
            "")]
        CaseNumberSAOSearchHelp,

        [Setting(
            "Help text for the Agency Case Number Search on the web application",
            "Web",
            "String",
            "")]
        CaseNumberAgencySearchHelp,

        [Setting(
            "Help text for the Warrant Number Search on the web application",
            "Web",
            "String",
            "")]
        CaseNumberWarrantSearchHelp,

        [Setting(
            "Help text for the Drivers License Number search on the web application",
            "Web",
            "String",
            "Enter the Drivers License Number")]
        DriverLicenseNumberHelp,

        /// <summary>
        /// Unlike the other Boolean keys, the default here is "0" rather than "False" or "false".
        /// </summary>
        [Setting("True to store images in the database.  False if not.",
            "Documents",
            "Boolean",
            "0")]
        StoreImagesInDb,

        /// <summary>
        /// Paired with ImageWebServiceEndPoint at the top of the enum, which holds the service
        /// address and defaults to empty.
        /// </summary>
        [Setting("Use internal web service to get image for docket",
            "Dockets",
            "Boolean",
            "False")]
        WebUseImageWebService,

        [Setting(
            "Prompt for comment when signing documents on the web",
            "Web",
            "Boolean",
            "false")]
        WebPromptForCommentOnDocumentSignature,

        [Setting(
            "Hide fees and payment screen for eFilings on the Web",
            "Web.eFile",
            "Boolean",
            "false")]
        WebEfileHideFeesAndPayment,

        [Setting("Skip Parties screen on new eFilings on the Web", "Web.eFile", "Boolean", "false")]
        WebNewEfileSkipParties,

        [Setting("Add a watermark to signatures on the web", "Web", "Boolean", "False")]
        WebAddSignatureWatermark,

        [Setting("Show party search when eFiling on the Web", "Web.eFile", "Boolean", "false")]
        WebeFilePartySearch,

        /// <summary>
        /// Together with DisplayFCTCNumber below, this key uses the group "CaseDockets", while
        /// CaseDocketShowDocketCode uses "Dockets"; both FCTC keys default to "False".
        /// </summary>
        [Setting(
            "Flag to indicate whether or not to display the FCTC number in the first column of the casedocket grid",
            "CaseDockets",
            "Boolean",
            "False")]
        DisplayFCTCNumberInFirstColumn,

        [Setting(
            "Determines if the FCTC column displays on the docket screen.  This setting controls both the client and the web",
            "CaseDockets",
            "Boolean",
            "False")]
        DisplayFCTCNumber,

        /// <summary>
        /// Read with NumberSearchesBeforeCaptcha: with captcha on and that count at its default of
        /// 1, a single search is allowed before a captcha is asked for.
        /// </summary>
        [Setting("Use captcha for anonymous users on the web", "Web.Search", "Boolean", "false")]
        WebUseSearchCaptcha,

        [Setting("Web show Public register option", "Web", "Boolean", "false")]
        WebShowRegisterPublic,

        [Setting("Web show Attorney register option", "Web", "Boolean", "false")]
        WebShowRegisterAttorney,

        [Setting("Web show Law Firm register option", "Web", "Boolean", "false")]
        WebShowRegisterLawFirm,

        [Setting(
            "Determines whether or not the new password security features as stated in feature #2976 should be enforced.",
            "Security.Password",
            "Boolean",
            "False")]
        EnforceNewPasswordSecurity,

        [Setting(
            "The number of searches that can be performed on the web before a captcha is required.",
            "Web",
            "Integer",
            "1")]
        NumberSearchesBeforeCaptcha,

        /// <summary>
        /// The minimum amount is declared with the type word "String" and defaults to empty, so no
        /// threshold value is set by default.
        /// </summary>
        [Setting(
            "Minimum amount that is required to start a new efile on the web",
            "Web.EFile",
            "String",
            "")]
        WebEFileEscrowMinimumThreshold,

        [Setting(
            "Comma-delimited list of emails to cc court event notifications to.  This is for web scheduled or modified events only.",
            "Web",
            "String",
            "")]
        WebEventChangeEmailCC,

        /// <summary>
        /// The default subject holds two placeholders in double braces, {{CaseNumber}} and
        /// {{CaseStyle}}, and contains a non-ASCII dash character between the fixed text and the
        /// placeholders.
        /// </summary>
        [Setting("The default subject of emails sent from Benchmark.",
            "E-Mail",
            "String",
            "SERVICE OF COURT DOCUMENT – {{CaseNumber}}, {{CaseStyle}}")]
        EMailSubjectDefault,

        [Setting(
            "The default body (message) of emails sent from Benchmark.",
            "E-Mail",
            "String",
            "")]
        EMailBodyDefault,

        [Setting(
            "The default footer of emails sent from Benchmark.",
            "E-Mail",
            "String",
            "")]
        EMailFooterDefault,

        /// <summary>
        /// The pattern is a C# regular string, so "\\d" reaches the regex engine as \d. The first
        /// lookahead limits the whole value to 6 to 15 characters, the second needs at least one
        /// digit, the third at least one ASCII letter: "abc123" passes, "abcdef" fails for lack of
        /// a digit, "a1" fails for length, and a 16-character value fails.
        /// </summary>
        [Setting(
            "The regular expression for field Password.",
            "Security.Password",
            "String",
            "^(?=.{6,15}$)(?=.*\\d)(?=.*[a-zA-Z]).*$")]
        PasswordRegEx,

        /// <summary>
        /// This text restates the rules of the PasswordRegEx default in words, so changing either
        /// one without the other leaves the message and the check disagreeing.
        /// </summary>
        [Setting(
            "The friendly message to display password security requirements.",
            "Security.Password",
            "String",
            "Password must be from 6-15 characters long and contain at least one number and one alpha character.")]
        PasswordSecurityRequirement,

        [Setting(
            "Create a separate eFile submission for each document when eFiling for existing cases on the Web",
            "Web.eFile",
            "Boolean",
            "false")]
        WebSeparateEfileSubmissionsPerDocument,

        /// <summary>
        /// The verbatim @ string keeps each backslash literal, so the default is a UNC share path
        /// ending in a backslash; DefaultReportPath below points at a Reports folder under the same
        /// share.
        /// </summary>
        [Setting("Image Share", "Documents", "String", @"\\fileserver.example\CourtImages\")]
        ImageUNC,

        [Setting("Web Disclaimer Text to show before searching", "Web.Search", "String", "")]
        WebSearchDisclaimerText,

        [Setting("Web default value for Case Status search", "Web.Search", "String", "")]
        WebSearchDefaultCaseStatus,

        [Setting("Web message to display when entering eFile Documents", "Web.eFile", "String", "")]
        WebeFileDocumentMessage,

        [Setting("Web message to display when on the search screen", "Web.Search", "String", "")]
        WebSearchBanner,

        [Setting("Web Show forgot username/password", "Web.Login", "Boolean", "false")]
        WebShowForgotUsernamePassword,

        [Setting("Web Show Import New eFile option", "Web.eFile", "Boolean", "false")]
        WebShowImportNewEfile,

        [Setting("Web Hide closed cases from Court Docket search", "Web.CourtDocket", "Boolean", "false")]
        WebHideClosedCaseEvents,

        [Setting("Show Disposed Case Events on the Web Calendar", "Web.Calendar", "Boolean", "true")]
        DisplayDisposedEventsOnCalendar,

        [Setting("Path to Report root directory", "Reports", "String", @"\\fileserver.example\CourtImages\Reports\")]
        DefaultReportPath,

        [Setting(
            "OCR database location",
            "Web",
            "String",
            "")]
        OCRDatabaseName,

        [Setting(
            "The default subject of emails sent from Benchmark Web.",
            "Web",
            "String",
            "")]
        WebEMailSubjectDefault,

        [Setting(
            "The default body (message) of emails sent from Benchmark Web.",
            "Web",
            "String",
            "")]
        WebEMailBodyDefault,

        [Setting(
            "The default footer of emails sent from Benchmark Web.",
            "Web",
            "String",
            "")]
        WebEMailFooterDefault,

        [Setting(
            "Only search for a specific party type",
            "Web.Search",
            "String",
            "")]
        WebSearchSpecificPartyTypeOnly,

        /// <summary>
        /// One of the few Boolean keys that defaults to "true".
        /// </summary>
        [Setting(
            "Indicates if logging should be turned on for the web.",
            "Web",
            "Boolean",
            "true")]
        WriteWebLogEntry,

        /// <summary>
        /// The default "DoNotReply" has no @ sign or domain part.
        /// </summary>
        [Setting(
            "From address to use when sending emails using smtp",
            "Email.SMTP",
            "String",
            "DoNotReply")]
        SmtpFromAddress,

        [Setting("Watch List Email Subject", "Web.WatchList", "String", "")]
        WatchListEmailSubject,

        [Setting("Watch List Email Body", "Web.WatchList", "String", "")]
        WatchListEmailBody,

        [Setting("Watch List Email Footer", "Web.WatchList", "String", "")]
        WatchListEmailFooter,

        [Setting("Show Start Date Column in Court Docket Cases Screen", "Web.CourtDocket", "Boolean", "true")]
        ShowStartDateColumn,

        [Setting("Show Motion Type Column in Court Docket Cases Screen", "Web.CourtDocket", "Boolean", "false")]
        ShowMotionEventTypeColumn,

        [Setting("Show Custody Location Column in Court Docket Cases Screen", "Web.CourtDocket", "Boolean", "false")]
        ShowCustodyColumn,

        [Setting("Show Statute Column in Court Docket Cases Screen", "Web.CourtDocket", "Boolean", "false")]
        ShowStatuteColumn,

        [Setting("Show Plantiff Column in Court Docket Cases Screen", "Web.CourtDocket", "Boolean", "false")]
        ShowPlaintiffColumn,

        [Setting("Show End Date Column in Court Docket Cases Screen", "Web.CourtDocket", "Boolean", "false")]
        ShowEndDateColumn,

        /// <summary>
        /// The fee id and the cashier id below both default to "0".
        /// </summary>
        [Setting("FeeId for fee to use on web case docket purchases", "Web", "Integer", "0")]
        WebPurchaseFeeId,

        [Setting("PartyId for user to use as the cashier on web case docket purchases", "Web", "Integer", "0")]
        WebPurchaseCashierId,

        [Setting("Days to keep document active after it has been purchased on the web", "Web", "Integer", "0")]
        WebDocumentPurchaseExpireDays,

        [Setting("Activate web user after register and verification", "Web", "Boolean", "false")]
        WebAutoActivateWebUser,

        [Setting("Web DocumentTemplateID for eFile proposed order document", "Web", "Integer", "0")]
        WebEFileProposedOrderDocumentTemplateId,

        [Setting("Web show document template thumbnail", "Web", "Boolean", "true")]
        WebDocumentTemplateShowThumbnail,

        [Setting("Web disable OCR ranking", "Web", "Boolean", "false")]
        WebOCRDisableRanking,

        [Setting("Web stamp docketed proposed orders", "Web", "Boolean", "false")]
        WebStampProposedOrderDocket,

        [Setting("Web watermark HTML", "Web", "String", "")]
        WebWatermarkHtml,

        [Setting("Payment Location for ECommerce payments", "Web", "String", "")]
        WebECommercePaymentLocation,

        [Setting("Payment Location for Case payments", "Web", "String", "")]
        WebCasePaymentLocation,

        /// <summary>
        /// A width of 0, the default, counts as not filled out. Keeping the aspect ratio means a
        /// 600 by 200 signature resized to a width of 300 becomes 300 by 100.
        /// </summary>
        [Setting(
            "If filled out resize signature to this width, keeping aspect ratio",
            "Web",
            "Integer",
            "0")]
        WebSignatureFixedWidth,

        /// <summary>
        /// With the default of 15 a time picker steps through four minute values per hour: 00, 15,
        /// 30 and 45.
        /// </summary>
        [Setting("Number of minutes to step through for time pickers on the web", "Web", "Integer", "15")]
        WebTimePickerMinuteStep,

        /// <summary>
        /// Durations use HOUR:MINUTE:SECONDS text; with the default 30-minute slot and the default
        /// span from 00:00:00 to 24:00:00 set by the next two keys, a day shows 24 hours divided by
        /// 0.5 hours, which is 48 slots.
        /// </summary>
        [Setting(
            "Web Calendar time slot duration, in HOUR:MINUTE:SECONDS ex. 00:30:00 is 30 minutes",
            "Web",
            "String",
            "00:30:00")]
        WebCalendarSlotDuration,

        [Setting(
            "Web Calendar minimum time to show, in HOUR:MINUTE:SECONDS ex. 00:30:00 is 30 minutes",
            "Web",
            "String",
            "00:00:00")]
        WebCalendarMinTime,

        /// <summary>
        /// The default maximum of 24:00:00 marks the end of the day rather than a time within it.
        /// </summary>
        [Setting(
            "Web Calendar maximum time to show, in HOUR:MINUTE:SECONDS ex. 00:30:00 is 30 minutes",
            "Web",
            "String",
            "24:00:00")]
        WebCalendarMaxTime,

        [Setting("Web show court events with no cases assigned, on the court docket screen", "Web", "Boolean", "False")]
        WebShowCourtEventsWithNoCases,

        [Setting(
            "Web show document template in edit mode on viewing it from the documents tab if it is a word document",
            "Web",
            "Boolean",
            "False")]
        WebShowDocumentTemplateWordEditOnView,

        [Setting(
            "Web turn on Search Court Type, Case Type, Division Groupings, roles will need the WebSearchGrouping right",
            "Web",
            "Boolean",
            "False")]
        WebSearchGrouping,

        /// <summary>
        /// Stored files follow SETTINGVALUE/YEAR/MONTH/DAY/TITLE_ID.EXTENSION, so each day's signed
        /// documents land in their own folder under the configured root; an empty value, the
        /// default, leaves the location not filled out.
        /// </summary>
        [Setting(
            "Web if filled out will store signed linked documents in the following location, using SETTINGVALUE/YEAR/MONTH/DAY/TITLE_ID.EXTENSION. Web must have rights to write to this location",
            "Web",
            "String",
            "")]
        WebSignedLinkedDocumentsStorageLocation,

        [Setting("Web ability to strip PDFA conformity from downloads/emails", "Web", "Boolean", "false")]
        WebStripPDFAForDownloads,

        /// <summary>
        /// Works as a pair with WebAccountLockCount below: the count sets how many wrong passwords
        /// trigger a lock and this value sets how many minutes it lasts, so a count of 5 and a time
        /// of 15 would lock an account for 15 minutes after 5 wrong passwords. Both default to 0.
        /// </summary>
        [Setting(
            "Amount of minutes to lock account before allowing login access, based on WebAccountLockCount setting",
            "Web",
            "Integer",
            "0")]
        WebAccountLockTime,

        [Setting(
            "Amount of times user can input the wrong password before getting locked out for a time based on WebAccountLockTime",
            "Web",
            "Integer",
            "0")]
        WebAccountLockCount,

        [Setting("Web allow direct case list page access.", "Web.CaseLists.Access", "Boolean", "false")]
        WebAllowDirectCaseListAccess,

        [Setting(
            "Disclaimer message to present before routing to payment processing when using Pioneer Payments.",
            "Web.Payment",
            "String",
            "")]
        WebPioneerPaymentsDisclaimer,

        [Setting("Provides instructions for submitting an application after an online application submission.", "Web.Payment", "String", "")]
        ApplicationSubmissionInstructions,

        /// <summary>
        /// The comma after the last member is allowed by C#, so a new member can be appended below
        /// it without touching this line, and only an append at the end leaves every existing
        /// member's number unchanged.
        /// </summary>
        [Setting(
            "Flatten redacted images when downloaded.",
            "Web",
            "Boolean",
            "False")]
        FlattenRedactedImagesOnDownload,
    }
}
