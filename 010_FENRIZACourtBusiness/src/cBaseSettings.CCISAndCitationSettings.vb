' Exposes a block of court-system configuration values as typed, overridable properties on the
' settings collection: CCIS role mappings, citation-entry options, check export and name format,
' case-closing prompts, and document and web help text. Every property follows one pattern. A
' string key equal to the property name is looked up in htSettingsKeys, the result indexes the
' inherited collection, and that item's SettingValue is read or written. Reads convert through
' GetString, CBoolFromObj, CIntFromObj or CDecFromObj, depending on the property type, while every
' write, whatever the type, stores the value through GetString. The System.ComponentModel
' attributes give each property a description and category, and SettingsItem repeats the
' description after a leading value.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo.StringUtils
Imports ElvaRo.Conversion

Partial Public MustInherit Class cBaseSettings
    Inherits FENRIZABaseClassCollection(Of cSetting)

#Region "Settings Properties"

	''' <summary>
	''' Each role mapping in this region is a plain String setting. The getter returns whatever text
	''' is stored, and nothing here parses it or checks it against a role table. The key literal
	''' must name an entry in htSettingsKeys. It equals the property name, but the two are
	''' independent, so changing the literal needs a matching entry there.
	''' </summary>
	<Description("CCIS Role Mapping to tblRole for Statewide Guardian Ad Litem"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tblRole for Statewide Guardian Ad Litem")> _
	Public Overridable Property CCISRoleMappingGuardianAdLitem_16() As String
		Get
			' The lookup runs in two steps. First, htSettingsKeys turns the name into the index
			' used by MyBase.Item. Then the cSetting found there supplies SettingValue, which
			' GetString turns into the returned String.
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingGuardianAdLitem_16")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' The new value is assigned to SettingValue on the existing cSetting found by the same
			' two-step lookup as the getter; the item itself is not replaced in the collection.
			MyBase.Item(htSettingsKeys("CCISRoleMappingGuardianAdLitem_16")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("CCIS Role Mapping to tbRole for JA's"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tbRole for JA's")> _
	Public Overridable Property CCISRoleMappingJA_1() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingJA_1")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingJA_1")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("CCIS Role Mapping to tblRole for JAC"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tblRole for JAC")> _
	Public Overridable Property CCISRoleMappingJAC_17() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingJAC_17")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingJAC_17")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Get and Set each repeat the key literal. If the two copies differ, reads and writes go to
	''' different entries, so edit both together.
	''' </summary>
	<Description("CCIS Role Mapping to tbRole for Judge"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tbRole for Judge")> _
	Public Overridable Property CCISRoleMappingJudge_0() As String
		Get
			' The same GetString conversion is applied on the way out as on the way in, so a value
			' written through the setter comes back through this getter in the same string form.
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingJudge_0")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingJudge_0")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Category is plain text for designer grouping; a dotted name such as CCIS.RoleMapping is one
	''' category label, and a standard PropertyGrid does not nest it under CCIS.
	''' </summary>
	<Description("CCIS Role Mapping to tblRole for Law Enforcement"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tblRole for Law Enforcement")> _
	Public Overridable Property CCISRoleMappingLawEnforcement_10() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingLawEnforcement_10")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingLawEnforcement_10")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("CCIS Role Mapping to tblRole for Office of Criminal Conflict and Civil Regional Counsel"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tblRole for Office of Criminal Conflict and Civil Regional Counsel")> _
	Public Overridable Property CCISRoleMappingOfficeOfCriminalConflict_15() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingOfficeOfCriminalConflict_15")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingOfficeOfCriminalConflict_15")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("CCIS Role Mapping to tbRole for Party"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tbRole for Party")> _
	Public Overridable Property CCISRoleMappingParty_6() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingParty_6")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingParty_6")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Declared Overridable like every property here, so a derived settings class may replace
	''' either accessor. Callers holding a cBaseSettings reference then get the derived behaviour.
	''' </summary>
	<Description("CCIS Role Mapping to tblRole for Public Internet (Anonymous)"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tblRole for Public Internet (Anonymous)")> _
	Public Overridable Property CCISRoleMappingPublic_9() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingPublic_9")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingPublic_9")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("CCIS Role Mapping to tblRole for Public Defender"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tblRole for Public Defender")> _
	Public Overridable Property CCISRoleMappingPublicDefender_14() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingPublicDefender_14")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingPublicDefender_14")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("CCIS Role Mapping to tblRole for School Board (Truancy)"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tblRole for School Board (Truancy)")> _
	Public Overridable Property CCISRoleMappingSchoolBoard_12() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingSchoolBoard_12")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingSchoolBoard_12")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("CCIS Role Mapping to tbRole for State Attorney"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tbRole for State Attorney")> _
	Public Overridable Property CCISRoleMappingStateAttorney_4() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingStateAttorney_4")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingStateAttorney_4")).SettingValue = GetString(Value, "")
		End Set
	End Property
	''' <summary>
	''' This mapping covers two audiences, clerk's-office public stations and registered users, with
	''' a single stored string; the code keeps no separate value for each.
	''' </summary>
	<Description("CCIS Role Mapping to tbRole for Public in Clerk's Office and Registered Users"), Category("CCIS.RoleMapping"), SettingsItem("", "CCIS Role Mapping to tbRole for Public in Clerk's Office and Registered Users")> _
	Public Overridable Property CCISRoleMappingSubscriberPublicStation_7() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingSubscriberPublicStation_7")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CCISRoleMappingSubscriberPublicStation_7")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Boolean settings are read through CBoolFromObj on the stored value. The setter turns True or
	''' False into text with GetString, so the stored form must stay readable by CBoolFromObj for
	''' the value to round-trip.
	''' </summary>
	<Description("Determines whether images will be imprinted during the central scan process."), Category("Documents"), SettingsItem("False", "Determines whether images will be imprinted during the central scan process.")> _
	Public Overridable Property CentralScanImprint() As Boolean
		Get
			Return CBoolFromObj(MyBase.Item(htSettingsKeys("CentralScanImprint")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(htSettingsKeys("CentralScanImprint")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("Check Spelling Of Docket Entries"), Category("CaseDockets"), SettingsItem("False", "Check Spelling Of Docket Entries")> _
	Public Overridable Property CheckCaseDocketSpelling() As Boolean
		Get
			Return CBoolFromObj(MyBase.Item(htSettingsKeys("CheckCaseDocketSpelling")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(htSettingsKeys("CheckCaseDocketSpelling")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Kept as one String even though the description says it tracks both a date and a count. Any
	''' splitting or incrementing happens in calling code, and each write replaces the whole string.
	''' </summary>
	<Description("A date and count tracker for IFAS AP file exports"), Category("Accounting.Checks"), SettingsItem("", "A date and count tracker for IFAS AP file exports")> _
	Public Overridable Property CheckExportCounter() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CheckExportCounter")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CheckExportCounter")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Read as an Integer through CIntFromObj. Example: assigning 2 stores GetString(2, "") and a
	''' later read returns 2. The getter does not limit the value to 0, 1 or 2, so range checks
	''' belong to the caller.
	''' </summary>
	<Description("Control the format of check names; 0 (Default): No changes to the default behavior, 1 (Proper Name): Prefix First Middle Last Suffix, 2 (Display Name): Last, Prefix First Middle Suffix"), Category("Accounting.Checks"), SettingsItem("0", "Control the format of check names; 0 (Default): No changes to the default behavior, 1 (Proper Name): Prefix First Middle Last Suffix, 2 (Display Name): Last, Prefix First Middle Suffix")> _
	Public Overridable Property CheckNameFormat() As Integer
		Get
			Return CIntFromObj(MyBase.Item(htSettingsKeys("CheckNameFormat")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			MyBase.Item(htSettingsKeys("CheckNameFormat")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Both injury settings use the same 0 to 3 option scale and are declared Integer. A stored
	''' value outside that scale passes through the getter unchanged.
	''' </summary>
	<Description("CaseEventRequiredOption: 0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = Case Event Required and user is required to select"), Category("Citations"), SettingsItem("0", "CaseEventRequiredOption: 0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = Case Event Required and user is required to select")> _
	Public Overridable Property CitationCaseEventRequired_FatalInjury() As Integer
		Get
			Return CIntFromObj(MyBase.Item(htSettingsKeys("CitationCaseEventRequired_FatalInjury")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			MyBase.Item(htSettingsKeys("CitationCaseEventRequired_FatalInjury")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Same key pattern and option scale as the fatal-injury setting above, but held under its own
	''' key, so the two can be configured independently.
	''' </summary>
	<Description("CaseEventRequiredOption: 0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = Case Event Required and user is required to select"), Category("Citations"), SettingsItem("0", "CaseEventRequiredOption: 0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = Case Event Required and user is required to select")> _
	Public Overridable Property CitationCaseEventRequired_SeriousInjury() As Integer
		Get
			Return CIntFromObj(MyBase.Item(htSettingsKeys("CitationCaseEventRequired_SeriousInjury")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			MyBase.Item(htSettingsKeys("CitationCaseEventRequired_SeriousInjury")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Unlike the two injury settings, this one is a String because it packs two values. With the
	''' leading SettingsItem value "0|30", a read returns "0|30" unsplit. By the description's
	''' format, the part before the pipe is option code 0 and the part after is the speed difference
	''' 30. Splitting and converting each part is left to the caller.
	''' </summary>
	<Description("[CaseEventRequiredOption]|difference in speed that triggers this requirement"), Category("Citations"), SettingsItem("0|30", "[CaseEventRequiredOption]|difference in speed that triggers this requirement")> _
	Public Overridable Property CitationCaseEventRequired_SpeedDifference() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CitationCaseEventRequired_SpeedDifference")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CitationCaseEventRequired_SpeedDifference")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per the description, only defendants whose age is below this number raise the flasher. With
	''' the leading value 0, no real age is below it, so the flasher never appears until a positive
	''' age is set.
	''' </summary>
	<Description("Age to determine Juvenile Defendant flasher on the citation entry screen. Defendants with an age below this value will cause a flasher to appear on the citation entry screen."), Category("Citations"), SettingsItem("0", "Age to determine Juvenile Defendant flasher on the citation entry screen. Defendants with an age below this value will cause a flasher to appear on the citation entry screen.")> _
	Public Overridable Property CitationEntryConsiderJuvenileAge() As Integer
		Get
			Return CIntFromObj(MyBase.Item(htSettingsKeys("CitationEntryConsiderJuvenileAge")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			MyBase.Item(htSettingsKeys("CitationEntryConsiderJuvenileAge")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Returned as raw text. Matching it against CurrentDate, OffenseDate or CaseOpenDate,
	''' including any handling of letter case, happens in the caller, not here.
	''' </summary>
	<Description("Date by which to calculate defendant age for the Juvenile Defendant flasher on the citation entry screen. Valid options: CurrentDate, OffenseDate, CaseOpenDate"), Category("Citations"), SettingsItem("CurrentDate", "Date by which to calculate defendant age for the Juvenile Defendant flasher on the citation entry screen. Valid options: CurrentDate, OffenseDate, CaseOpenDate")> _
	Public Overridable Property CitationEntryJuvenileAgeBaseDate() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CitationEntryJuvenileAgeBaseDate")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CitationEntryJuvenileAgeBaseDate")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The BATCH fallback the description mentions is not applied in this property. The getter
	''' returns the stored text as is, so any mapping of other values to BATCH happens where the
	''' value is used.
	''' </summary>
	<Description("Sets whether the user can key from batch or queue.  VALUES: QUEUE, BATCH (a value other than these two will default to BATCH)"), Category("Citations"), SettingsItem("BATCH", "Sets whether the user can key from batch or queue.  VALUES: QUEUE, BATCH (a value other than these two will default to BATCH)")> _
	Public Overridable Property CitationEntryMode() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CitationEntryMode")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CitationEntryMode")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Another Boolean flag following the CBoolFromObj read and GetString write pattern; what it
	''' hides or shows is decided by the citation-entry code that reads it.
	''' </summary>
	<Description("Show SSN for parties in citation entry"), Category("Citations"), SettingsItem("False", "Show SSN for parties in citation entry")> _
	Public Overridable Property CitationEntryShowSSN() As Boolean
		Get
			Return CBoolFromObj(MyBase.Item(htSettingsKeys("CitationEntryShowSSN")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(htSettingsKeys("CitationEntryShowSSN")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The pattern is stored only as text. No Regex is built or tested here, so a malformed pattern
	''' surfaces only where a caller compiles it. The description says the pattern is applied to
	''' each character of the citation number separately, and that a blank value turns validation
	''' off.
	''' </summary>
	<Description("Regular expression that will be applied to each character (individually) in the citation number to determine if the character should be included. This setting left blank will mean no validation will occur"), Category("Citations"), SettingsItem("", "Regular expression that will be applied to each character (individually) in the citation number to determine if the character should be included. This setting left blank will mean no validation will occur")> _
	Public Overridable Property CitationNumberAllowedCharacters() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CitationNumberAllowedCharacters")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CitationNumberAllowedCharacters")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The two Web help strings are read and written as free text with no length or markup handling
	''' here; whatever is stored is what the web search help receives.
	''' </summary>
	<Description("Help text for the Citation Number search on the web application"), Category("Web"), SettingsItem("Enter the Citation Number", "Help text for the Citation Number search on the web application")> _
	Public Overridable Property CitationNumberSearchHelp() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CitationNumberSearchHelp")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CitationNumberSearchHelp")).SettingValue = GetString(Value, "")
		End Set
	End Property

	<Description("Help text for the Citation Vehicle Tag Number search on the web application"), Category("Web"), SettingsItem("Search for any outstanding (not closed) cases associated to the target tag number.", "Help text for the Citation Vehicle Tag Number search on the web application")> _
	Public Overridable Property CitationVehicleTagNumberHelp() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("CitationVehicleTagNumberHelp")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("CitationVehicleTagNumberHelp")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' A module switch in the Modules category, stored and read like the other Boolean settings
	''' through GetString and CBoolFromObj.
	''' </summary>
	<Description("Civil Traffic Module Active"), Category("Modules"), SettingsItem("False", "Civil Traffic Module Active")> _
	Public Overridable Property CivilTraffic() As Boolean
		Get
			Return CBoolFromObj(MyBase.Item(htSettingsKeys("CivilTraffic")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(htSettingsKeys("CivilTraffic")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The doubled quotes inside these literals are the VB escape for a single quote character. The
	''' stored value itself is the clearance type, "D6" in the leading SettingsItem value, which
	''' calling code places into the prompt.
	''' </summary>
	<Description("The clearance type used when prompted to print the clearance for a citation.  ""Do you want to print the <type> clearance form?"), Category("Citations"), SettingsItem("D6", "The clearance type used when prompted to print the clearance for a citation.  ""Do you want to print the <type> clearance form?")> _
	Public Overridable Property ClearanceFormClearanceType() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("ClearanceFormClearanceType")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("ClearanceFormClearanceType")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Comma-delimited and case-sensitive per the description. The getter returns the list unsplit,
	''' so the caller does the splitting, and each name must match a casecharge field name exactly,
	''' including case.
	''' </summary>
	<Description("Comma delimited list of casecharge fields to clear when clearing sentencing.  The fields in this list are case sensitive"), Category("Charges.ClearSentencing"), SettingsItem("", "Comma delimited list of casecharge fields to clear when clearing sentencing.  The fields in this list are case sensitive")> _
	Public Overridable Property ClearSentencingAdditionalFields() As String
		Get
			Return GetString(MyBase.Item(htSettingsKeys("ClearSentencingAdditionalFields")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			MyBase.Item(htSettingsKeys("ClearSentencingAdditionalFields")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Read as an Integer in pixels through CIntFromObj; the leading SettingsItem value is 0, and
	''' no minimum or maximum width is enforced in this property.
	''' </summary>
	<Description("Size of signature used in the desktop client in pixels"), Category("Documents"), SettingsItem("0", "Size of signature used in the desktop client in pixels")> _
	Public Overridable Property ClientSignatureFixedWidth() As Integer
		Get
			Return CIntFromObj(MyBase.Item(htSettingsKeys("ClientSignatureFixedWidth")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			MyBase.Item(htSettingsKeys("ClientSignatureFixedWidth")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This flag and the one below are read separately, each under its own key; nothing here links
	''' them or makes one depend on the other.
	''' </summary>
	<Description("Prompts user to close case if all charges are disposed."), Category("Case.Charges"), SettingsItem("False", "Prompts user to close case if all charges are disposed.")> _
	Public Overridable Property CloseCaseIfChargesDiposed() As Boolean
		Get
			Return CBoolFromObj(MyBase.Item(htSettingsKeys("CloseCaseIfChargesDiposed")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(htSettingsKeys("CloseCaseIfChargesDiposed")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Covers the stricter prompt case, where both Initial and Prosecutor phases must be entered as
	''' well as all charges disposed. The condition itself is checked by the caller.
	''' </summary>
	<Description("Prompts user to close case if all charges are disposed and both Initial and Prosecutor Phases are entered."), Category("Case.Charges"), SettingsItem("False", "Prompts user to close case if all charges are disposed and both Initial and Prosecutor Phases are entered.")> _
	Public Overridable Property CloseCaseIfChargesDiposedWithInitialAndProsecutor() As Boolean
		Get
			Return CBoolFromObj(MyBase.Item(htSettingsKeys("CloseCaseIfChargesDiposedWithInitialAndProsecutor")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(htSettingsKeys("CloseCaseIfChargesDiposedWithInitialAndProsecutor")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The only Decimal in this block. Stored text such as ".4" from the leading SettingsItem value
	''' is read back through CDecFromObj, and writes store the Decimal through GetString like every
	''' other type.
	''' </summary>
	<Description("Default collection agency rate to be used on the cashier screen when a case has been sent to collections."), Category("Case.Collections"), SettingsItem(".4", "Default collection agency rate to be used on the cashier screen when a case has been sent to collections.")> _
	Public Overridable Property CollectionAgencyPercentageRate() As Decimal
		Get
			Return CDecFromObj(MyBase.Item(htSettingsKeys("CollectionAgencyPercentageRate")).SettingValue)
		End Get
		Set(ByVal Value As Decimal)
			MyBase.Item(htSettingsKeys("CollectionAgencyPercentageRate")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' eRecord-category flag following the same Boolean pattern; the image comparison it enables is
	''' carried out by other code that reads this value.
	''' </summary>
	<Description("Indicate whether the recorded image should be compared to the sent image to ensure an updated image is received"), Category("eRecord"), SettingsItem("False", "Indicate whether the recorded image should be compared to the sent image to ensure an updated image is received")> _
	Public Overridable Property CompareRecordedImage() As Boolean
		Get
			Return CBoolFromObj(MyBase.Item(htSettingsKeys("CompareRecordedImage")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(htSettingsKeys("CompareRecordedImage")).SettingValue = GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The doubled quotes make the description show X inside quotation marks. The leading
	''' SettingsItem value here is lowercase "false", but reads still pass through CBoolFromObj like
	''' the other Boolean settings.
	''' </summary>
	<Description("Ask user if they are sure if they want to exit application when clicking the ""X"""), Category("General"), SettingsItem("false", "Ask user if they are sure if they want to exit application when clicking the ""X""")> _
	Public Overridable Property ConfirmExitApplication() As Boolean
		Get
			Return CBoolFromObj(MyBase.Item(htSettingsKeys("ConfirmExitApplication")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.Item(htSettingsKeys("ConfirmExitApplication")).SettingValue = GetString(Value, "")
		End Set
	End Property
#End Region
End Class
