' Exposes a block of court-application settings as typed properties, each backed by a cSetting
' entry in the inherited collection. Every property passes its own name as a key into
' htSettingsKeys, casts the result to an Integer index, and reads or writes SettingValue on the
' item at that index. Values are kept as text: every setter converts through GetString, and
' getters convert back with GetString, CIntFromObj or CBoolFromObj to match the declared type. The
' Category and Description attributes group and describe each setting for property-grid style
' display, while SettingsItem pairs a literal with the same description text. The class is
' MustInherit and every property is Overridable, so a derived settings class can replace any
' single accessor.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo.Conversion
Imports ElvaRo.StringUtils

Partial Public MustInherit Class cBaseSettings
	Inherits FENRIZABaseClassCollection(Of cSetting)

#Region "Class Variables"

#End Region

#Region "Class Properties - Get from Collection"


	''' <summary>
	''' Stored as free text in YEARS:MONTHS:DAYS form. Nothing here splits or validates it, so a
	''' value such as "1:2:0" reaches the caller exactly as entered, and "0:0:0" is the SettingsItem
	''' literal meaning no shift.
	''' </summary>
	<System.ComponentModel.Category("PaymentPlans"),
	SettingsItem("0:0:0", "The time to add to the current date to be the default payment plan start date.  The format is YEARS:MONTHS:DAYS where the words would be replaced with integers.  If no adjustment is desired then zeros should be used (0:0:0)."),
	System.ComponentModel.Description("The time to add to the current date to be the default payment plan start date.  The format is YEARS:MONTHS:DAYS where the words would be replaced with integers.  If no adjustment is desired then zeros should be used (0:0:0).")>
	Public Overridable Property PaymentPlanStartDateModifier() As String
		Get
			' The collection index comes only from htSettingsKeys under this literal key, so the
			' key text must match the registered entry exactly; renaming the property alone does
			' not change which item is read.
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("PaymentPlanStartDateModifier"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' Both read and write pass through GetString with "" as its second argument, so stored
			' and returned text go through the same conversion.
			MyBase.Item(CType(htSettingsKeys("PaymentPlanStartDateModifier"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The attribute text defines two codes: 0 applies waived amounts to the end of the payment
	''' plan schedule, 1 to the upcoming installments. Other integers are accepted here unchanged.
	''' </summary>
	<System.ComponentModel.Category("PaymentPlans"),
	SettingsItem("0", "0 - Apply waives to end of payment plan schedule, 1 - Apply waives to upcoming payment plan schedule"),
	System.ComponentModel.Description("0 - Apply waives to end of payment plan schedule, 1 - Apply waives to upcoming payment plan schedule")>
	Public Overridable Property PaymentPlanWaiveOrder() As Integer
		Get
			' The stored text is parsed into an Integer by CIntFromObj on every read, so nothing
			' is cached and a value written through the setter is seen on the next get.
			Return elvaro.conversion.CIntFromObj(MyBase.Item(CType(htSettingsKeys("PaymentPlanWaiveOrder"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			' Integers are saved as text: assigning 1 stores its string form through GetString,
			' and CIntFromObj reads that string back as 1.
			MyBase.Item(CType(htSettingsKeys("PaymentPlanWaiveOrder"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' "96" is the SettingsItem literal for the rendering resolution; the property applies no lower
	''' or upper bound to the number.
	''' </summary>
	<System.ComponentModel.Category("Documents"),
	SettingsItem("96", "Dots per inch for PDF Rendering"),
	System.ComponentModel.Description("Dots per inch for PDF Rendering")>
	Public Overridable Property PDFRenderingDPI() As Integer
		Get
			Return elvaro.conversion.CIntFromObj(MyBase.Item(CType(htSettingsKeys("PDFRenderingDPI"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			MyBase.Item(CType(htSettingsKeys("PDFRenderingDPI"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Three codes per the attribute text: 0 imposes no requirement, 1 requires the payment to be
	''' at least the amounts on the cases, 2 requires it to equal them exactly.
	''' </summary>
	<System.ComponentModel.Category("Cashiering"),
	SettingsItem("0", "Enumeration denoting what requirements, if any, should be imposed on the payment amount for the posting of a pending transaction. 0 = NO REQUIREMENT; 1 = MUST BE >= AMOUNTS ON CASES; 2 = MUST BE EQUAL TO AMOUNT ON CASES "),
	System.ComponentModel.Description("Enumeration denoting what requirements, if any, should be imposed on the payment amount for the posting of a pending transaction. 0 = NO REQUIREMENT; 1 = MUST BE >= AMOUNTS ON CASES; 2 = MUST BE EQUAL TO AMOUNT ON CASES")>
	Public Overridable Property PendingReceiptPaymentRequirement() As Integer
		Get
			' Returned as a raw Integer; no check restricts it to 0, 1 or 2, so any other stored
			' number passes through unchanged.
			Return elvaro.conversion.CIntFromObj(MyBase.Item(CType(htSettingsKeys("PendingReceiptPaymentRequirement"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			MyBase.Item(CType(htSettingsKeys("PendingReceiptPaymentRequirement"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The SettingsItem literal is a single pipe-delimited layout string for an import file; this
	''' property stores and returns it whole and does no parsing of its segments.
	''' </summary>
	<System.ComponentModel.Category("Imports.CheckReconciliation"),
	SettingsItem("FirstLine~Date: ,Account: ,Total: |IGNORE~0-1|REFERENCE~1-16|CheckNumber~17-19|IGNORE~36-7|Amount~43-14|Date~56-8", "Information regarding the layout of the file"),
	System.ComponentModel.Description("Information regarding the layout of the file")>
	Public Overridable Property PeopleFirstCheckReconcile() As String
		Get
			' Returns the full layout text as stored, through GetString with an empty-string
			' fallback argument.
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("PeopleFirstCheckReconcile"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("PeopleFirstCheckReconcile"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Caption text for the petitions tab; its SettingsItem literal is the empty string.
	''' </summary>
	<System.ComponentModel.Category("General"),
	SettingsItem("", "The text to display on the Petitons tab"),
	System.ComponentModel.Description("The text to display on the Petitons tab")>
	Public Overridable Property PetitionTabText() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("PetitionTabText"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("PetitionTabText"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Each Boolean setting in this file follows one pattern: the getter parses the stored text
	''' with CBoolFromObj and the setter writes the Boolean back as text through GetString.
	''' </summary>
	<System.ComponentModel.Category("Case.Bonds"),
	SettingsItem("true", "Determines if the bond amount will auto-populate from the bond amount on the charge for new case process actions."),
	System.ComponentModel.Description("Determines if the bond amount will auto-populate from the bond amount on the charge for new case process actions.")>
	Public Overridable Property PopulateProcessActionBondAmountFromCharge() As Boolean
		Get
			' This SettingsItem literal is lowercase "true" while most others use "True", so
			' CBoolFromObj must accept both spellings for these literals to mean the same thing.
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PopulateProcessActionBondAmountFromCharge"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			' Assigning False stores the text form of False; the next read parses that text again
			' rather than keeping the Boolean itself.
			MyBase.Item(CType(htSettingsKeys("PopulateProcessActionBondAmountFromCharge"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per the attribute text, when True the case number is sent with a "CASE:" prefix to the
	''' recording system; this property only carries the flag.
	''' </summary>
	<System.ComponentModel.Category("eRecord"),
	SettingsItem("True", "Used for Anthem (Norrenia) recording system.  If true, the Case Number will be prefixed with ""CASE:"""),
	System.ComponentModel.Description("Used for Anthem (Norrenia) recording system.  If true, the Case Number will be prefixed with ""CASE:""")>
	Public Overridable Property PrefixLegalReference() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PrefixLegalReference"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PrefixLegalReference"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Kept as a String rather than a number, so a version such as "1.2" comes back verbatim with
	''' no numeric rounding or culture-dependent decimal parsing.
	''' </summary>
	<System.ComponentModel.Category("eRecord"),
	SettingsItem("1.2", "The version of the PRIA standard to use for recording, if applicable."),
	System.ComponentModel.Description("The version of the PRIA standard to use for recording, if applicable.")>
	Public Overridable Property PriaVersion() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("PriaVersion"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("PriaVersion"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per the attribute text, controls automatic receipt printing when a cash bond is posted; like
	''' the bond amount flag above, its literal is lowercase "true".
	''' </summary>
	<System.ComponentModel.Category("Case.Bonds"),
	SettingsItem("true", "Determines if a receipt is automatically printed when a cash bond is posted."),
	System.ComponentModel.Description("Determines if a receipt is automatically printed when a cash bond is posted.")>
	Public Overridable Property PrintBondPostReceipt() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PrintBondPostReceipt"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PrintBondPostReceipt"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' True means the user is prompted to close a case after it is transferred; False leaves the
	''' case open without asking.
	''' </summary>
	<System.ComponentModel.Category("Case.Transfer"),
	SettingsItem("True", "If true, user is prompted to close a case once it has been transferred; if false, the case remains open."),
	System.ComponentModel.Description("If true, user is prompted to close a case once it has been transferred; if false, the case remains open.")>
	Public Overridable Property PromptCloseCaseOnTransfer() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PromptCloseCaseOnTransfer"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PromptCloseCaseOnTransfer"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' When True, the user chooses whether the extended compliance required-by date is computed
	''' from today's date or from the old compliance's required date.
	''' </summary>
	<System.ComponentModel.Category("Case.Compliance"),
	SettingsItem("False", "If True, user must determine how to calculate the new extended compliance required by field using either today'sdate or old compliance's required date."),
	System.ComponentModel.Description("If True, user must determine how to calculate the new extended compliance required by field using either today'sdate or old compliance's required date.")>
	Public Overridable Property PromptComplianceExtensionDate() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PromptComplianceExtensionDate"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PromptComplianceExtensionDate"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per its attribute text, answering yes deactivates the first attorney, makes the new one
	''' primary and keeps the prompt for the next add; answering no keeps every attorney active with
	''' no further prompts.
	''' </summary>
	<System.ComponentModel.Category("Case.Parties"),
	SettingsItem("False", "Flag to indicate whether or not the user should be prompted to deactivate the first active attorney when adding a second attorney.  If yes, the first attorney will be deactivated and the added attorney will become the primary attorney and also the next attorney add will also be eligible for the prompt.  If no then both attorneys will remain active and all subsequent attorneys will also be active without a prompt. "),
	System.ComponentModel.Description("Flag to indicate whether or not the user should be prompted to deactivate the first active attorney when adding a second attorney.  If yes, the first attorney will be deactivated and the added attorney will become the primary attorney and also the next attorney add will also be eligible for the prompt.  If no then both attorneys will remain active and all subsequent attorneys will also be active without a prompt.")>
	Public Overridable Property PromptForDeactivateOnSecondAttorney() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PromptForDeactivateOnSecondAttorney"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PromptForDeactivateOnSecondAttorney"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Controls whether a manually assigned docket reference number also asks for an expected page
	''' count.
	''' </summary>
	<System.ComponentModel.Category("General"),
	SettingsItem("False", "Flag to indicate whether or not to prompt for the expected page count on manually assigned reference numbers for casedockets."),
	System.ComponentModel.Description("Flag to indicate whether or not to prompt for the expected page count on manually assigned reference numbers for casedockets.")>
	Public Overridable Property PromptForExpectedPageCountOnManualRefNumber() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PromptForExpectedPageCountOnManualRefNumber"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PromptForExpectedPageCountOnManualRefNumber"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Controls whether the user is offered a receipt when a pending transaction is handled.
	''' </summary>
	<System.ComponentModel.Category("Cashiering"),
	SettingsItem("False", "Indicates whether or not to prompt to print a receipt on a pending transaction"),
	System.ComponentModel.Description("Indicates whether or not to prompt to print a receipt on a pending transaction")>
	Public Overridable Property PromptForReceiptOnPendingTrans() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PromptForReceiptOnPendingTrans"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PromptForReceiptOnPendingTrans"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Pairs with PromptForScanPagesDocketsDefaultCount below, which holds the page count offered
	''' in the same prompt.
	''' </summary>
	<System.ComponentModel.Category("CaseDockets"),
	SettingsItem("False", "Prompt user for pages to scan in the dockets tab."),
	System.ComponentModel.Description("Prompt user for pages to scan in the dockets tab.")>
	Public Overridable Property PromptForScanPagesDockets() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PromptForScanPagesDockets"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PromptForScanPagesDockets"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Integer default for that prompt; the SettingsItem literal is "0", and negative or very large
	''' numbers are not rejected here.
	''' </summary>
	<System.ComponentModel.Category("CaseDockets"),
	SettingsItem("0", "The default number of pages in the prompt for scan pages."),
	System.ComponentModel.Description("The default number of pages in the prompt for scan pages.")>
	Public Overridable Property PromptForScanPagesDocketsDefaultCount() As Integer
		Get
			' Parsed from the stored text on each read, so a change to the scan page default takes
			' effect on the next get.
			Return elvaro.conversion.CIntFromObj(MyBase.Item(CType(htSettingsKeys("PromptForScanPagesDocketsDefaultCount"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			MyBase.Item(CType(htSettingsKeys("PromptForScanPagesDocketsDefaultCount"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Comma-separated list of case charge field names held as one string; splitting it and
	''' matching the names against charge fields is not done in this property.
	''' </summary>
	<System.ComponentModel.Category("Case.Charges"),
	SettingsItem("CaseChargeRecommendationID,CaseChargeID,CourtStatuteID,Active,RecommendationDate,RecommendedByID,CreateByUserID,CreateDate,ModifyByUserID,ModifyDate,ProsecutorFileDate,ProsecutorFinalDecisionDate,ProsecutorDefermentDate,CourtDecisionDate,CourtFinalPleaEnteredDate,ReopenDate,ReopenedChargeClosedDate,ProbationStartDate,ConfinementStartDate,DLSuspensionStartDate,DLSuspensionEndDate,DLModifySuspensionStartDate,DLModifySuspensionEndDate,AppealDate,SentenceImposedDate,SentenceEffectiveDate,ImpoundmentNoticeDate,VerdictDate,MandateDate,CourtActionTaken,CourtChargeStatus,CourtChargeDegree,CourtChargeLevel,CourtCostAmount,CourtFinalPlea,CourtGeneralOffenseCharacter,CourtOffenseActivity,CourtStatuteDescription", "The case charge fields that do not get updated when a prosecutor recommendation is applied."),
	System.ComponentModel.Description("The case charge fields that do not get updated when a prosecutor recommendation is applied.")>
	Public Overridable Property ProsecutorRecommendationExcludeFields() As String
		Get
			' The whole list comes back as a single string, so adding or removing a field only
			' means editing this text.
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("ProsecutorRecommendationExcludeFields"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("ProsecutorRecommendationExcludeFields"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' True ties PSI records to specific documents; False ties them to a folder of items.
	''' </summary>
	<System.ComponentModel.Category("Case.Probation"),
	SettingsItem("False", "When enabled, PSI records are associated to specific documents. When disabled, PSI records are associated to a folder of items."),
	System.ComponentModel.Description("When enabled, PSI records are associated to specific documents. When disabled, PSI records are associated to a folder of items.")>
	Public Overridable Property PSIDocumentMode() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PSIDocumentMode"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PSIDocumentMode"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Chooses whether a check's law firm comes from the foreclosure attorney on the case or from
	''' the check recipient.
	''' </summary>
	<System.ComponentModel.Category("Accounting.Checks"),
	SettingsItem("False", "Flag to indicate whether a check's law firm should be pulled from the foreclosure attorney on the case or from the check recipient."),
	System.ComponentModel.Description("Flag to indicate whether a check's law firm should be pulled from the foreclosure attorney on the case or from the check recipient.")>
	Public Overridable Property PullLawFirmFromForeclosureAttorney() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("PullLawFirmFromForeclosureAttorney"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("PullLawFirmFromForeclosureAttorney"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per the attribute text, this may hold several comma-separated path fragments, and any image
	''' path containing one is forced read-only; the property returns the list unsplit.
	''' </summary>
	<System.ComponentModel.Category("Documents"),
	SettingsItem("\\fileserver.example\ovation_images", "CSV list of Images Paths to only load in read only mode (Mainly used for image testing to prevent accidental alteration of official documents) any image path that contains this string  will be forced to be opened in read only mode."),
	System.ComponentModel.Description("CSV list of Images Paths to only load in read only mode (Mainly used for image testing to prevent accidental alteration of official documents) any image path that contains this string  will be forced to be opened in read only mode.")>
	Public Overridable Property ReadOnlyImagePath() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("ReadOnlyImagePath"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("ReadOnlyImagePath"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Free-text name of the recording application, returned exactly as stored.
	''' </summary>
	<System.ComponentModel.Category("eRecord"),
	SettingsItem("OnCore", "Vendor product name of the recording application"),
	System.ComponentModel.Description("Vendor product name of the recording application")>
	Public Overridable Property RecordingSystem() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("RecordingSystem"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("RecordingSystem"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Location of the recordings share; its SettingsItem literal is empty, so it has no path until
	''' one is set.
	''' </summary>
	<System.ComponentModel.Category("Recording"),
	SettingsItem("", "Recordings Share"),
	System.ComponentModel.Description("Recordings Share")>
	Public Overridable Property RecordingUNC() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("RecordingUNC"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("RecordingUNC"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Email body template with a {{ProperName}} placeholder and an HTML line break; this property
	''' returns the template untouched and does not substitute the placeholder.
	''' </summary>
	<System.ComponentModel.Category("Email.Registration"),
	SettingsItem("{{ProperName}},<br>     Your registration request has been approved!  Your login is your email address and your password is as you prescribed.", "Body for Attorney registration acceptance email."),
	System.ComponentModel.Description("Body for Attorney registration acceptance email.")>
	Public Overridable Property Registration_Body_Activated() As String
		Get
			' Text is returned as stored, so markup in the template reaches the caller unescaped.
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("Registration_Body_Activated"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("Registration_Body_Activated"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Rejection counterpart of the body above, using the same {{ProperName}} placeholder and HTML
	''' break.
	''' </summary>
	<System.ComponentModel.Category("Email.Registration"),
	SettingsItem("{{ProperName}},<br>     Unfortunately, we cannot authorize your request.", "Body for Attorney registration rejection email."),
	System.ComponentModel.Description("Body for Attorney registration rejection email.")>
	Public Overridable Property Registration_Body_Rejected() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("Registration_Body_Rejected"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("Registration_Body_Rejected"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Both registration subject lines have empty SettingsItem literals, unlike the two body
	''' templates.
	''' </summary>
	<System.ComponentModel.Category("Email.Registration"),
	SettingsItem("", "Subject for Attorney registration acceptance email."),
	System.ComponentModel.Description("Subject for Attorney registration acceptance email.")>
	Public Overridable Property Registration_Subject_Activated() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("Registration_Subject_Activated"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("Registration_Subject_Activated"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Subject for the rejection email; it pairs with Registration_Body_Rejected the way the
	''' activated subject pairs with its body.
	''' </summary>
	<System.ComponentModel.Category("Email.Registration"),
	SettingsItem("", "Subject for Attorney registration rejection email."),
	System.ComponentModel.Description("Subject for Attorney registration rejection email.")>
	Public Overridable Property Registration_Subject_Rejected() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("Registration_Subject_Rejected"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("Registration_Subject_Rejected"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Court type code assigned to rejected booking case files; the SettingsItem literal is empty.
	''' </summary>
	<System.ComponentModel.Category("API.Booking"),
	SettingsItem("", "The court type code to apply to rejected booking case  files."),
	System.ComponentModel.Description("The court type code to apply to rejected booking case  files.")>
	Public Overridable Property RejectedBookingCourtTypeCode() As String
		Get
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("RejectedBookingCourtTypeCode"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("RejectedBookingCourtTypeCode"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Declared as String even though the attribute text lists 1, 2 and 3 as the valid settings;
	''' "2" is the SettingsItem literal, and no range check happens here.
	''' </summary>
	<System.ComponentModel.Category("Case"),
	SettingsItem("2", "There are three valid settings 1,2 and 3. Please see documentation for the differences."),
	System.ComponentModel.Description("There are three valid settings 1,2 and 3. Please see documentation for the differences.")>
	Public Overridable Property ReopenDateMethod() As String
		Get
			' The method code comes back as text rather than an Integer, so any stored value,
			' valid or not, is returned unchanged.
			Return elvaro.stringutils.GetString(MyBase.Item(CType(htSettingsKeys("ReopenDateMethod"), Integer)).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(CType(htSettingsKeys("ReopenDateMethod"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per the attribute text, turns on override requirements for selected functions; the
	''' RequireOverrideFor flags that follow each name a single operation.
	''' </summary>
	<System.ComponentModel.Category("Workflow.Overrides"),
	SettingsItem("True", "Require Overrides to perform selected functions"),
	System.ComponentModel.Description("Require Overrides to perform selected functions")>
	Public Overridable Property RequireOverride() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("RequireOverride"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("RequireOverride"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Override before modifying a check; its SettingsItem literal is "False".
	''' </summary>
	<System.ComponentModel.Category("Accounting.Checks"),
	SettingsItem("False", "Require an override before allowing a check to be modified"),
	System.ComponentModel.Description("Require an override before allowing a check to be modified")>
	Public Overridable Property RequireOverrideForModifyCheck() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("RequireOverrideForModifyCheck"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("RequireOverrideForModifyCheck"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Override before modifying a transaction; unlike the check flag above, its SettingsItem
	''' literal is "True".
	''' </summary>
	<System.ComponentModel.Category("Financial.Transaction"),
	SettingsItem("True", "Require an override before allowing a transaction to be modified"),
	System.ComponentModel.Description("Require an override before allowing a transaction to be modified")>
	Public Overridable Property RequireOverrideForModifyTransaction() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("RequireOverrideForModifyTransaction"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("RequireOverrideForModifyTransaction"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Requires a supervisor override before the OBTS number on a charge can change.
	''' </summary>
	<System.ComponentModel.Category("Charges"),
	SettingsItem("False", "Require Supervisor Override to change OBTS number on charge"),
	System.ComponentModel.Description("Require Supervisor Override to change OBTS number on charge")>
	Public Overridable Property RequireOverrideForOBTSNumber() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("RequireOverrideForOBTSNumber"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("RequireOverrideForOBTSNumber"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Makes the court room a required field when a special event is added; literal "True".
	''' </summary>
	<System.ComponentModel.Category("Case.EventTypes"),
	SettingsItem("True", "Determines whether or not court room is a required field when adding a special event"),
	System.ComponentModel.Description("Determines whether or not court room is a required field when adding a special event")>
	Public Overridable Property RequireSpecialEventCourtRoom() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("RequireSpecialEventCourtRoom"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(CType(htSettingsKeys("RequireSpecialEventCourtRoom"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Controls whether the party disposition claim date must include a time as well as a date.
	''' </summary>
	<System.ComponentModel.Category("Case.Parties"),
	SettingsItem("False", "Flag to indicate whether or not to require time in the PartyDispositin ClaimDate field."),
	System.ComponentModel.Description("Flag to indicate whether or not to require time in the PartyDispositin ClaimDate field.")>
	Public Overridable Property RequireTimeInPartyDispositionClaimDate() As Boolean
		Get
			Return elvaro.conversion.CBoolFromObj(MyBase.Item(CType(htSettingsKeys("RequireTimeInPartyDispositionClaimDate"), Integer)).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			' Same write path as every other setter: the Boolean is stored as text and parsed
			' again by CBoolFromObj on the next read.
			MyBase.Item(CType(htSettingsKeys("RequireTimeInPartyDispositionClaimDate"), Integer)).SettingValue = elvaro.stringutils.GetString(Value, "")
		End Set
	End Property

#End Region

End Class
