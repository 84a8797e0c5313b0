' Exposes court-system configuration values as typed, overridable properties on the settings
' collection. They cover appeals, payment plans, web help text, evidence, case automation,
' accounting closeout, report finalizing and the filters for credit card service case lookups.
' Every property follows one pattern: its name literal is looked up in htSettingsKeys, the
' resulting key indexes this collection to reach a cSetting, and SettingValue is read through a
' conversion helper or written after GetString. The getter and setter of a property use the same
' literal, so both address the same entry. SettingsItem pairs each setting with a default string
' and help text, while the System.ComponentModel Description and Category attributes control how a
' property grid labels and groups it.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo
Imports ElvaRo
Imports ElvaRo.Conversion
Imports ElvaRo.FileUtils
Imports ElvaRo.FolderUtils
Imports ElvaRo.StringUtils

Partial Public MustInherit Class cBaseSettings
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cSetting)

'' Appeals

	<SettingsItem("12", "Determines what the font size of the index, progress docket, and page numbers will be used in the appeal.")> _
	<ComponentModel.Description("Determines what the font size of the index, progress docket, and page numbers will be used in the appeal."), _
	ComponentModel.Category("Appeals")> _
	Public Overridable Property AppealFontSize() As Integer
		Get
			' Reads the raw SettingValue of the AppealFontSize entry and turns it into an Integer
			' with CIntFromObj. The stored form is text, so the default "12" given in SettingsItem
			' stays a string until this conversion.
			Return CIntFromObj(Me(htSettingsKeys("AppealFontSize")).SettingValue)
		End Get
		Set(value As Integer)
			' Writes the Integer back as text through GetString, keeping SettingValue in the same
			' string form as the SettingsItem defaults, which is the form the getter converts
			' from.
			Me(htSettingsKeys("AppealFontSize")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Boolean settings carry their default as the text "False" or "True" rather than a Boolean
	''' literal. By its description, this one's default leaves the page count starting without
	''' waiting for the indexing pages.
	''' </summary>
	<SettingsItem("False", "Start Page Count of Appeal after indexing pages")> _
	<ComponentModel.Description("Start Page Count of Appeal after indexing pages"), _
	ComponentModel.Category("Appeals")> _
	Public Overridable Property AppealsBeginPageCountAfterIndexPages() As Boolean
		Get
			' CBoolFromObj turns the stored text into a Boolean; the key literal passed to
			' htSettingsKeys must match the one the setter uses, or the two accessors would reach
			' different entries.
			Return CBoolFromObj(Me(htSettingsKeys("AppealsBeginPageCountAfterIndexPages")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AppealsBeginPageCountAfterIndexPages")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' The attribute block here is indented with spaces rather than tabs, but the attributes still
	''' apply to the property below in the same way.
	''' </summary>
	<SettingsItem("False", "Set Confidential Text on Appeals at the end of the Docket Text")> _
   <ComponentModel.Description("Set Confidential Text on Appeals at the end of the Docket Text"), _
   ComponentModel.Category("Appeals")> _
   Public Overridable Property AppealsConfidentialTextAtTheEnd() As Boolean
		Get
			' Only changes where the confidential text is placed relative to the docket text.
			' Reading it does not add or remove any text by itself.
			Return CBoolFromObj(Me(htSettingsKeys("AppealsConfidentialTextAtTheEnd")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AppealsConfidentialTextAtTheEnd")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' The description says that, when enabled, an appeal is kept as one document instead of being
	''' split into volumes. That makes this flag the counterpart of AppealVolumeSize below.
	''' </summary>
	<SettingsItem("False", "New Florida requirements for appeals state that the appeal document should not be divided into volumes")> _
	<ComponentModel.Description("New Florida requirements for appeals state that the appeal document should not be divided into volumes"), _
	ComponentModel.Category("Appeals")> _
	Public Overridable Property AppealsMergeVolumes() As Boolean
		Get
			' Read through the same Boolean conversion as the other appeal flags, so a change
			' takes effect wherever this property is next read.
			Return CBoolFromObj(Me(htSettingsKeys("AppealsMergeVolumes")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AppealsMergeVolumes")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Page count per volume, defaulting to "200". Following the description, a 450-page appeal at
	''' this size would give volumes of 200, 200 and 50 pages.
	''' </summary>
	<SettingsItem("200", "Determines the number or pages to include in a volume before starting a new volume.")> _
	<ComponentModel.Description("Determines the number or pages to include in a volume before starting a new volume."), _
	ComponentModel.Category("Appeals")> _
	Public Overridable Property AppealVolumeSize() As Integer
		Get
			' Returns the volume size as an Integer. Nothing in this accessor enforces a positive
			' value, so callers receive whatever number was stored.
			Return CIntFromObj(Me(htSettingsKeys("AppealVolumeSize")).SettingValue)
		End Get
		Set(value As Integer)
			' Stores the new size as text, with no range check. A zero or negative size is written
			' exactly as given.
			Me(htSettingsKeys("AppealVolumeSize")).SettingValue = GetString(value)
		End Set
	End Property

 '' Payment Plans

	<SettingsItem("False", "If True, when extra monies are applied in a month, the extra monies will be applied to the end of " & _
		"the plan moving forward.  If false, all money applied to the plan will go start to finish without skipping any months.")> _
	<ComponentModel.Description("If True, when extra monies are applied in a month, the extra monies will be applied to the end of " & _
		"the plan moving forward.  If false, all money applied to the plan will go start to finish without skipping any months."), _
	ComponentModel.Category("PaymentPlans")> _
	Public Overridable Property ApplyOverageToEnd() As Boolean
		Get
			' The description contrasts two ways of applying extra money to a payment plan:
			' applied to the end of the plan when True, or applied start to finish without
			' skipping months when False. This getter only reports which mode is chosen.
			Return CBoolFromObj(Me(htSettingsKeys("ApplyOverageToEnd")).SettingValue)
		End Get
		Set(value As Boolean)
			' Saving the flag as text keeps it comparable with its "False" default string.
			Me(htSettingsKeys("ApplyOverageToEnd")).SettingValue = GetString(value)
		End Set
	End Property

'' Web

	<SettingsItem("Enter the Attorney Bar Number", "Help text for the Attorney Bar Number Search on the web application")> _
	<ComponentModel.Description("Help text for the Attorney Bar Number Search on the web application"), _
	ComponentModel.Category("Web")> _
	Public Overridable Property AttorneyBarNumberSearchHelp() As String
		Get
			' String settings still pass through GetString on read, so callers receive the help
			' text in string form whatever object SettingValue holds.
			Return GetString(Me(htSettingsKeys("AttorneyBarNumberSearchHelp")).SettingValue)
		End Get
		Set(value As String)
			' The setter runs the incoming String through GetString as well, so text settings are
			' stored with the same helper as every numeric and Boolean setting.
			Me(htSettingsKeys("AttorneyBarNumberSearchHelp")).SettingValue = GetString(value)
		End Set
	End Property

'' Evidence

	<SettingsItem("False", "If true, automatically adds evidence info record when exhibit info record is created")> _
	<ComponentModel.Description("If true, automatically adds evidence info record when exhibit info record is created"), _
	ComponentModel.Category("Evidence")> _
	Public Overridable Property AutoAddEvidenceInfo() As Boolean
		Get
			' Controls an automatic side effect of creating an exhibit info record, namely adding
			' an evidence info record. The related copy behaviour is a separate flag,
			' AutoPopulateEvidenceInfoFromExhibitInfo.
			Return CBoolFromObj(Me(htSettingsKeys("AutoAddEvidenceInfo")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoAddEvidenceInfo")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' The Category here is "Case.General" even though the property sits among the evidence
	''' settings. A property grid groups by the Category attribute, not by the section comments in
	''' this file.
	''' </summary>
	<SettingsItem("True", "Flag to indicate whether or not to auto calculate the DL number for a party.  (FL calculation)")> _
	<ComponentModel.Description("Flag to indicate whether or not to auto calculate the DL number for a party.  (FL calculation)"), _
	ComponentModel.Category("Case.General")> _
	Public Overridable Property AutoCalculateDL() As Boolean
		Get
			' Defaults to True, one of the few automation flags in this file whose default is on.
			Return CBoolFromObj(Me(htSettingsKeys("AutoCalculateDL")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoCalculateDL")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' The description defines two closeout modes. When True, an accounting date counts as closed
	''' once the cashier date differs from the current date, and the closeout menus are hidden. When
	''' False, the AccountingDate table decides, and users close days manually from the Accounting
	''' menu.
	''' </summary>
	<SettingsItem("True", "Indicates if Accounting Date is auto-closed.  If True then Accounting Date is considered closed if the cashier date is not the same as the " & _
	  "current date and the closeout menus will not appear in the Accounting menu.  If False then the application will check in the AccountingDate table to see if the " & _
	  "day is closed and the closeout menus are visible under the Accounting menu for users to manually do closeouts and close the Accounting Date.")> _
	<ComponentModel.Description("Indicates if Accounting Date is auto-closed.  If True then Accounting Date is considered closed if the cashier date is not the same as the " & _
	  "current date and the closeout menus will not appear in the Accounting menu.  If False then the application will check in the AccountingDate table to see if the " & _
	  "day is closed and the closeout menus are visible under the Accounting menu for users to manually do closeouts and close the Accounting Date."), _
	ComponentModel.Category("Accounting.Closeout")> _
	Public Overridable Property AutoCloseAccountingDate() As Boolean
		Get
			' Returns only the mode flag; the date comparison and the table check described above
			' are carried out by whatever code reads this property.
			Return CBoolFromObj(Me(htSettingsKeys("AutoCloseAccountingDate")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoCloseAccountingDate")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' On a case transfer, True closes the case with no prompt. False leaves it open unless the
	''' application is set up to prompt the user.
	''' </summary>
	<SettingsItem("False", "If true, cases will be automatically closed with no prompt if the case is transferred; if false, the case will " & _
	  "remain open unless configured to prompt the user to close the case.")> _
	<ComponentModel.Description("If true, cases will be automatically closed with no prompt if the case is transferred; if false, the case will " & _
	  "remain open unless configured to prompt the user to close the case."), _
	ComponentModel.Category("Case.Transfer")> _
	Public Overridable Property AutoCloseCaseOnTransfer() As Boolean
		Get
			' Same Boolean conversion as the other flags; the "Case.Transfer" category separates
			' it from the general case settings in a property grid.
			Return CBoolFromObj(Me(htSettingsKeys("AutoCloseCaseOnTransfer")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoCloseCaseOnTransfer")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Defaults to True, so restitution case fees are created automatically unless this setting is
	''' turned off.
	''' </summary>
	<SettingsItem("True", "Whether or not Benchmark should auto create the casefees for restitution.")> _
	<ComponentModel.Description("Whether or not Benchmark should auto create the casefees for restitution."), _
	ComponentModel.Category("Restitution")> _
	Public Overridable Property AutoCreateRestitutionFees() As Boolean
		Get
			' Only reports whether restitution fees should be auto-created; the fee creation
			' itself is done by the code that reads this value.
			Return CBoolFromObj(Me(htSettingsKeys("AutoCreateRestitutionFees")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoCreateRestitutionFees")).SettingValue = GetString(value)
		End Set
	End Property

'' eRecord

	<SettingsItem("False", "flag to indicate whether or not to auto erecord when scanning/importing is complete.")> _
	<ComponentModel.Description("flag to indicate whether or not to auto erecord when scanning/importing is complete."), _
	ComponentModel.Category("eRecord")> _
	Public Overridable Property AutoeRecord() As Boolean
		Get
			' Off by default. When on, the description ties eRecord to the completion of scanning
			' or importing.
			Return CBoolFromObj(Me(htSettingsKeys("AutoeRecord")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoeRecord")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' The description stresses that all displayed reports are finalized whatever their state,
	''' including those that still need signatures. Turning this on therefore skips the signature
	''' wait for pending reports.
	''' </summary>
	<SettingsItem("False", "Auto Finalize All reports Displayed in the report form regardless of their state (even reports that still need signatures)")> _
	<ComponentModel.Description("Auto Finalize All reports Displayed in the report form regardless of their state (even reports that still need signatures)"), _
	ComponentModel.Category("Reports.Finalize")> _
	Public Overridable Property AutoFinalizePendingReports() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("AutoFinalizePendingReports")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoFinalizePendingReports")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Category "Appeals", although the property sits under the eRecord section comment. It adds
	''' the attorneys of the selected case parties to an appeal automatically.
	''' </summary>
	<SettingsItem("False", "Controls whether to automatically add attorneys associated to selected case parties to the appeal")> _
	<ComponentModel.Description("Controls whether to automatically add attorneys associated to selected case parties to the appeal"), _
	ComponentModel.Category("Appeals")> _
	Public Overridable Property AutoPopulateAppealAttorneyParties() As Boolean
		Get
			' Read like the other appeal flags; the lookup goes through the
			' "AutoPopulateAppealAttorneyParties" key literal.
			Return CBoolFromObj(Me(htSettingsKeys("AutoPopulateAppealAttorneyParties")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoPopulateAppealAttorneyParties")).SettingValue = GetString(value)
		End Set
	End Property

'' Cases - Charges

	<SettingsItem("False", "Auto Populate the judge on the Court Phase to match the Case Judge and allow for the user to change if necessary.")> _
	<ComponentModel.Description("Auto Populate the judge on the Court Phase to match the Case Judge and allow for the user to change if necessary."), _
	ComponentModel.Category("Case.Charges")> _
	Public Overridable Property AutoPopulateCourtPhaseDispositionJudge() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("AutoPopulateCourtPhaseDispositionJudge")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoPopulateCourtPhaseDispositionJudge")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Decides whether the DLSuspensionEndDate field fills itself in. The date arithmetic, if any,
	''' lies with the callers.
	''' </summary>
	<SettingsItem("False", "Determines if the DLSuspensionEndDate should auto-populate.")> _
	<ComponentModel.Description("Determines if the DLSuspensionEndDate should auto-populate."), _
	ComponentModel.Category("Case.Charges")> _
	Public Overridable Property AutoPopulateDLSuspensionEndDate() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("AutoPopulateDLSuspensionEndDate")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoPopulateDLSuspensionEndDate")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Copies exhibit info into the evidence info record. This is distinct from
	''' AutoAddEvidenceInfo, which creates that record.
	''' </summary>
	<SettingsItem("False", "If true, automatically copies exhibit info into evidence info record")> _
	<ComponentModel.Description("If true, automatically copies exhibit info into evidence info record"), _
	ComponentModel.Category("Evidence")> _
	Public Overridable Property AutoPopulateEvidenceInfoFromExhibitInfo() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("AutoPopulateEvidenceInfoFromExhibitInfo")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoPopulateEvidenceInfoFromExhibitInfo")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Decides whether the probation end date is calculated automatically; the attribute and
	''' description text are exposed unchanged in the property grid.
	''' </summary>
	<SettingsItem("False", "Flag to indicate whther or BM should auto calculate the probation end date.")> _
	<ComponentModel.Description("Flag to indicate whther or BM should auto calculate the probation end date."), _
	ComponentModel.Category("Case.Charges")> _
	Public Overridable Property AutoPopulateProbationEndDate() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("AutoPopulateProbationEndDate")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoPopulateProbationEndDate")).SettingValue = GetString(value)
		End Set
	End Property

'' Case Dockets

	<SettingsItem("False", "Allow the docket grid to auto select the last choice in the drop down when entering a docket code")> _
	<ComponentModel.Description("Allow the docket grid to auto select the last choice in the drop down when entering a docket code"), _
	ComponentModel.Category("CaseDockets")> _
	Public Overridable Property AutoSelectLastChoiceInDropDown() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("AutoSelectLastChoiceInDropDown")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("AutoSelectLastChoiceInDropDown")).SettingValue = GetString(value)
		End Set
	End Property

'' CitationWizard

	<SettingsItem("CitationNumber ASC", "Field to sort the citation grid in batch entry.  To attain scan order sort, please use CitationID.")> _
	<ComponentModel.Description("Field to sort the citation grid in batch entry.  To attain scan order sort, please use CitationID."), _
	ComponentModel.Category("CitationWizard")> _
	Public Overridable Property BatchCitationSortOrderField() As String
		Get
			' Returned as plain text with no parsing or validation. Whatever expression is stored
			' reaches the citation grid sort as written.
			Return GetString(Me(htSettingsKeys("BatchCitationSortOrderField")).SettingValue)
		End Get
		Set(value As String)
			Me(htSettingsKeys("BatchCitationSortOrderField")).SettingValue = GetString(value)
		End Set
	End Property

'' BenchmarkCreditCardService

	<SettingsItem("False", "Partial payments when charges are disposed")> _
	<ComponentModel.Description("Partial payments when charges are disposed"), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSAllowPartialPaymentWhenChargesDisposed() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSAllowPartialPaymentWhenChargesDisposed")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSAllowPartialPaymentWhenChargesDisposed")).SettingValue = GetString(value)
		End Set
	End Property

   ''' <summary>
   ''' Combines two conditions: the AllowSchool field is 1 only when this flag is True and the case
   ''' itself allows school election, and 0 otherwise. For example, a flag of True on a case that
   ''' does not allow school election still gives 0.
   ''' </summary>
   <SettingsItem("False", "Indicates if School Election should be allowed.  If True AND the case allows for school election, then a 1 will be returned " & _
	"in the AllowSchool field, otherwise a 0 will be returned.")> _
	<ComponentModel.Description("Indicates if School Election should be allowed.  If True AND the case allows for school election, then a 1 will be returned " & _
	"in the AllowSchool field, otherwise a 0 will be returned."), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSAllowSchoolElection() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSAllowSchoolElection")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSAllowSchoolElection")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Stored as one comma-separated string of court type codes. The getter returns it whole, so
	''' splitting and matching codes is done by whatever consumes the value.
	''' </summary>
	<SettingsItem("", "A comma-separated list of court type codes to control sending confidential placeholders for defendant information during " & _
	  "a BCCS case lookup.")> _
	<ComponentModel.Description("A comma-separated list of court type codes to control sending confidential placeholders for defendant information during " & _
	  "a BCCS case lookup."), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSConfidentialCourtTypeCodes() As String
		Get
			' Returns the list text as stored, without trimming or splitting entries.
			Return GetString(Me(htSettingsKeys("BCCSConfidentialCourtTypeCodes")).SettingValue)
		End Get
		Set(value As String)
			Me(htSettingsKeys("BCCSConfidentialCourtTypeCodes")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Also a raw comma-separated list, here of case party types to leave out of name lookups. Its
	''' default in SettingsItem is an empty string.
	''' </summary>
	<SettingsItem("", "A comma-separated list of case party types to exclude when performing a name look up.")> _
	<ComponentModel.Description("A comma-separated list of case party types to exclude when performing a name look up."), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeCasePartyTypes() As String
		Get
			Return GetString(Me(htSettingsKeys("BCCSExcludeCasePartyTypes")).SettingValue)
		End Get
		Set(value As String)
			Me(htSettingsKeys("BCCSExcludeCasePartyTypes")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' The exclusion filters from here on are independent flags; each one removes one kind of case
	''' from the service's case lookup.
	''' </summary>
	<SettingsItem("False", "Exclude cases that have been sent to collections.")> _
	<ComponentModel.Description("Exclude cases that have been sent to collections."), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeCasesSentToCollections() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSExcludeCasesSentToCollections")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSExcludeCasesSentToCollections")).SettingValue = GetString(value)
		End Set
	End Property

	<SettingsItem("False", "Exclude cases with a Plea in Absentia.")> _
	<ComponentModel.Description("Exclude cases with a Plea in Absentia."), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeCasesWithPIA() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSExcludeCasesWithPIA")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSExcludeCasesWithPIA")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' The description compares the citation's Crash value with 1. The Injury filter below uses the
	''' same form, while the FatalInjury and SeriousInjury filters compare with True.
	''' </summary>
	<SettingsItem("False", "Exclude Cases with a citation where Crash = 1")> _
	<ComponentModel.Description("Exclude Cases with a citation where Crash = 1"), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeCitationAccident() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSExcludeCitationAccident")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSExcludeCitationAccident")).SettingValue = GetString(value)
		End Set
	End Property

	<SettingsItem("False", "Exclude cases with a citation where FatalInjury = True")> _
	<ComponentModel.Description("Exclude cases with a citation where FatalInjury = True"), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeCitationFatalInjury() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSExcludeCitationFatalInjury")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSExcludeCitationFatalInjury")).SettingValue = GetString(value)
		End Set
	End Property

	<SettingsItem("False", "Exclude Cases with a citation where Injury = 1")> _
	<ComponentModel.Description("Exclude Cases with a citation where Injury = 1"), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeCitationInjury() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSExcludeCitationInjury")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSExcludeCitationInjury")).SettingValue = GetString(value)
		End Set
	End Property

	<SettingsItem("False", "Exclude cases with a citation where SeriousInjury = True")> _
	<ComponentModel.Description("Exclude cases with a citation where SeriousInjury = True"), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeCitationSeriousInjury() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSExcludeCitationSeriousInjury")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSExcludeCitationSeriousInjury")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' A numeric threshold rather than a flag. By the description, actual speed 70 against posted
	''' speed 55 gives an overage of 15; with this set to 10, 15 &gt; 10 and the case is excluded.
	''' </summary>
	<SettingsItem("0", "Exclude cases where the ActualSpeed - PostedSpeed > value.")> _
	<ComponentModel.Description("Exclude cases where the ActualSpeed - PostedSpeed > value."), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeCitationSpeedLimitOverage() As Integer
		Get
			' Converted with CIntFromObj like the other Integer settings; the default is the text
			' "0".
			Return CIntFromObj(Me(htSettingsKeys("BCCSExcludeCitationSpeedLimitOverage")).SettingValue)
		End Get
		Set(value As Integer)
			Me(htSettingsKeys("BCCSExcludeCitationSpeedLimitOverage")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' Leaves out cases that still have court dates in the future; deciding which dates are future
	''' is done by the lookup, not by this property.
	''' </summary>
	<SettingsItem("False", "Exclude cases with future court dates.")> _
	<ComponentModel.Description("Exclude cases with future court dates."), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeFutureCourtDates() As Boolean
		Get
			Return CBoolFromObj(Me(htSettingsKeys("BCCSExcludeFutureCourtDates")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSExcludeFutureCourtDates")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' An age threshold, with 17 as the example in the description. With that value, a 16-year-old
	''' defendant's case is excluded and a 17-year-old's is not, since only ages under the value are
	''' excluded.
	''' </summary>
	<SettingsItem("0", "Exclude Cases where defendant is under set value years old. Example: 17")> _
	<ComponentModel.Description("Exclude Cases where defendant is under set value years old. Example: 17"), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludeMinimumAge() As Integer
		Get
			' Returns the stored age as an Integer. The default is the text "0".
			Return CIntFromObj(Me(htSettingsKeys("BCCSExcludeMinimumAge")).SettingValue)
		End Get
		Set(value As Integer)
			Me(htSettingsKeys("BCCSExcludeMinimumAge")).SettingValue = GetString(value)
		End Set
	End Property

	''' <summary>
	''' The last exclusion flag removes cases that are on a payment plan, which links the service
	''' lookup to the payment plan settings earlier in this file.
	''' </summary>
	<SettingsItem("False", "Exclude cases on a payment plan.")> _
	<ComponentModel.Description("Exclude cases on a payment plan."), _
	ComponentModel.Category("BenchmarkCreditCardService")> _
	Public Overridable Property BCCSExcludePaymentPlan() As Boolean
		Get
			' Read with the same CBoolFromObj conversion as every other Boolean setting in this
			' file.
			Return CBoolFromObj(Me(htSettingsKeys("BCCSExcludePaymentPlan")).SettingValue)
		End Get
		Set(value As Boolean)
			Me(htSettingsKeys("BCCSExcludePaymentPlan")).SettingValue = GetString(value)
		End Set
	End Property

End Class
