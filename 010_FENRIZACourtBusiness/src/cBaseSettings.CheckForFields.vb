' Passes the application's configuration settings to CheckSetting, one call per setting, each with
' five text arguments in a fixed order: setting name, readable description, default value written
' as text, a type name such as Boolean, Int32, Decimal, String or DateTime, and a dotted group
' label. CheckForFields makes these calls one after another with no conditions, loops or early
' exits, and adds each result to a single local running total that it returns. Blank lines group
' the rows by the first letter of the setting name. Moving a row does not change the returned sum.
' Two rows build long XML defaults from many joined lines, and one row joins a non-breaking space
' into its description.
#Region " Imports "

Imports FENRIZA.SharedRemoting

#End Region

''' -----------------------------------------------------------------------------
''' <summary>
''' Collection of cSetting objects for tblSetting Table - Stores application configuration settings.
''' </summary>
''' -----------------------------------------------------------------------------
Partial Public MustInherit Class cBaseSettings
  Inherits FENRIZABaseClassCollection(Of cSetting)

#Region " Abstract Methods "

  ''' <summary>
  ''' Runs every CheckSetting call in source order, adds each result to a running total and returns
  ''' that total. No branch skips a row, so the count always covers the whole list. The method is
  ''' Protected Overridable inside a MustInherit partial class, so a derived collection can replace
  ''' the list. An override that also wants these rows has to call MyBase.CheckForFields and add
  ''' that result to its own. If any call throws, the rows after it are never reached and no count
  ''' is returned.
  ''' </summary>
  Protected Overridable Function CheckForFields() As Integer
    Dim bAdded As Boolean = False
    ' The total starts at zero, so the method returns 0 only when the results of all calls below
    ' add up to zero. Visual Basic checks integer overflow by default, so a sum above
    ' Integer.MaxValue (2,147,483,647) raises OverflowException instead of wrapping, unless the
    ' project turns those checks off.
    Dim iCount As Integer = 0

    ' Every row passes its default as text, even for flags and numbers, so "False" or "12" arrive
    ' as strings. Their meaning comes only from the type name in the fourth argument. Keeping the
    ' five arguments in the order name, description, default, type name, group label matters
    ' because the arguments are positional: swapping the description and the default would compile
    ' without complaint and silently store the wrong text.
    iCount += CheckSetting("ActiveProcessDialogAutoJudge", "Improvements to the Active Process Dialogue to display judge's full name.", "False", "Boolean", "Case")

    ' A blank line separates the rows into blocks by leading letter; this block holds names from
    ' "Add" through "Attorney". A new row goes into the block for its first letter so the list
    ' stays easy to search. Its position has no effect on the returned count, because integer
    ' addition gives the same sum in any order.
    iCount += CheckSetting("AddAffidavitFeeForOnlineSchoolElections", "Determines if the school election affidavit fee should be added when processing an online payment with school election.", "True", "Boolean", "Cashiering")
    iCount += CheckSetting("AddDateToJudgeSignature", "Determines if a date will be added to the judge's signature when finalizing documents signed by the judge on the web.  This applies to dockets routed to the web from the client.", "True", "Boolean", "CaseDockets")
    iCount += CheckSetting("AddRelatedFeeForPaymentAmount", "If True, will add related fees when choosing a payment amount.", "True", "Boolean", "PaymentPlans")
    iCount += CheckSetting("AddSingleProcessorQueryHint", "Indicates if the single processor query hint should be added to the search queries.", "False", "Boolean", "Case.Search")
    ' A worked example of the behaviour the description gives: a charge has its fine changed to
    ' 150, and its statute carries two statute fees, one already on the case and one not. With
    ' True, only the missing fee is added and the fine becomes 150. With the default False,
    ' neither fee is touched.
    iCount += CheckSetting("AddStatuteFeesOnFineChange", "Determines if statute fees will be added when the fine amount is changed on the case charge.  If True, when the fine amount is changed it will loop through all statute fees for the statute on the charge and add any fees that don't exist and set the fine amount to the amount entered on the charge.", "False", "Boolean", "Case.Charges")
    ' Rows whose group label is the literal "No Longer Used" still go through CheckSetting and
    ' still add to the returned count like any other row. The label is nothing more than the fifth
    ' argument's text. Removing such a row changes the total, even though its description marks
    ' the setting as unused.
    iCount += CheckSetting("AgencyCaseNumberSearchHelp", "Help text for the Agency Case Number search on the web application", "Enter the Agency Number", "String", "No Longer Used")
    iCount += CheckSetting("AllowAdditionalPartiesInCitationWizard", "Flag to indicate whther or not to display the Additional Parties tab in the citation Wizard", "False", "Boolean", "CitationWizard")
    iCount += CheckSetting("AllowCheckOptionsOnAllAccounts", "Enable filter and print options on each checking account.", "False", "Boolean", "Accounting.Checks")
    ' Worked example from the description: with the default False, typing "SMITH,JOHN,EXTRA" into
    ' Last/Business Name sends "JOHN", the text after the first comma and before the second, to
    ' First Name. With True, the whole string with its commas stays in the last-name field.
    iCount += CheckSetting("AllowCommasInLastOrBusinessName", "When true, the user may enter a string with commas into the Last/Business Name field in the Party Search window; when false, if a string with commas is entered in the Last/Business Name field, the characters following the first comma and preceding any subsequent commas will be placed in the First Name field.", "False", "Boolean", "Parties.Search")
    iCount += CheckSetting("AllowContinuousScanStamping", "When set to True, image imprint occurs as soon as a page is scanned.  If False, image imprint occurs after scanning all pages. The behavior determines whether total page count comes from expected page count or from total pages scanned.", "False", "Boolean", "Documents")
    iCount += CheckSetting("AllowDuplicatePartyCodeByPrimaryPartyType", "When true, the check for an existing party code within the primary party type is skipped when saving changes to a party.", "False", "Boolean", "Parties")
    iCount += CheckSetting("AllowEditDocketText", "Flag to indicate whether or not to allow editing of docket text.", "True", "Boolean", "Case.General")
    ' Editing a description changes only the second argument. The first argument, the name, is
    ' what other rows refer to. For example, the description of
    ' WLDisableAutoLicenseNumberRetrievalForCaseTypes cites
    ' WLEnableAutoLicenseNumberRetrievalForCourtTypes by name, so renaming a setting means
    ' searching the descriptions as well.
    iCount += CheckSetting("AllowEditFeeAfterPayment", "When true, BM wil lallow users to edit fee disbursements even after a payment/waive has been made to the fee.  When false, the user will not be able to edit fee disbursements after a payment/waive has been made.", "True", "Boolean", "Case.Fees")
    iCount += CheckSetting("AllowEditingLinksOnWeb", "Controls whether the Links tab can be edited on the Web, independent of rights.", "False", "Boolean", "No Longer Used")
    iCount += CheckSetting("AllowedStatuteCourtTypes", "Comma delimited list of CourtTypes allowed for statutes chosen in Citation Entry.", "", "String", "CitationWizard")
    iCount += CheckSetting("AllowFreeTextDockets", "Flag to indicate whether or not to allow the free text docket code.", "True", "Boolean", "Case.General")
    iCount += CheckSetting("AllowFutureSentenceEffectiveDate", "Flag to indicate whether or not to allow SentenceEffectiveDates in the future.", "True", "Boolean", "Charges.Sentencing")
    iCount += CheckSetting("AllowFutureSentenceImposedDate", "Flag to indicate whether or not to allow SentenceImposedDates in the future.", "True", "Boolean", "Charges.Sentencing")
    iCount += CheckSetting("AllowMispellingsInCaseDockets", "Allow Mispellings in Case Dockets", "True", "Boolean", "CaseDockets")
    ' The default here is lower-case "false", while most rows use "False" and one uses "FALSE".
    ' Code that parses the text as a Boolean sees these as the same value. Code that compares the
    ' raw default text to a literal with an ordinal, case-sensitive comparison would see them as
    ' different.
    iCount += CheckSetting("AllowMultiCaseActiveProcesses", "Allow multiple cases to be associated with a case process action.", "false", "Boolean", "API.Warrants")
    iCount += CheckSetting("AllowMultiCaseOnWarrant", "Allow multiple cases to be associated with a case process action.", "false", "Boolean", "API.Warrants")
    iCount += CheckSetting("AllowMultipleChargesPerCitation", "Flag to indicate whether or not a citation may have multiple charges", "False", "Boolean", "Case.Citation")
    iCount += CheckSetting("AllowRemoteSignatures", "Allow for Remote signing of signatures", "False", "Boolean", "Signatures")
    iCount += CheckSetting("AllowSplitPaymentPlans", "Indicate whether to allow payment plans to be created with split fee responsibilities.", "False", "Boolean", "PaymentPlans")
    iCount += CheckSetting("AllowUnassignedAttorneyImageAccess", "Allow attorneys that have been markes inactive on a case view images on the web", "False", "Boolean", "No Longer Used")
    iCount += CheckSetting("AllSearchHelp", "Help text for the ALL Search on the web application", "Select options such as Court Type or Party Type", "String", "No Longer Used")
    iCount += CheckSetting("AlwaysEnableSentencingTab", "Indicates if the sentencing tab is always enabled even if the disposition information is not completely populated.", "false", "Boolean", "Case.Charges")
    ' The type name "Int32" tells how the text "12" is meant to be read, giving the number 12. A
    ' value that does not fit the named type, such as "12.5" for Int32, would only show up as a
    ' problem when the text is read, not when this method runs.
    iCount += CheckSetting("AppealFontSize", "Determines what the font size of the index, progress docket, and page numbers will be used in the appeal.", "12", "Int32", "Appeals")
    iCount += CheckSetting("AppealsBeginPageCountAfterIndexPages", "Start Page Count of Appeal after indexing pages", "False", "Boolean", "Appeals")
    iCount += CheckSetting("AppealsConfidentialTextAtTheEnd", "Set Confidential Text on Appeals at the end of the Docket Text", "False", "Boolean", "Appeals")
    iCount += CheckSetting("AppealsMergeVolumes", "New Florida requirements for appeals state that the appeal document should not be divided into volumes", "False", "Boolean", "Appeals")
    ' Worked example: with the default of 200 pages per volume, a 450-page appeal record splits
    ' into volumes of 200, 200 and 50 pages. AppealsMergeVolumes, a few rows up, describes not
    ' dividing the appeal into volumes at all.
    iCount += CheckSetting("AppealVolumeSize", "Determines the number or pages to include in a volume before starting a new volume.", "200", "Int32", "Appeals")
    ' Worked example from the description: on a plan of 50 a month, a payment of 100 in month one.
    ' With True, the extra 50 is credited to the last month of the plan. With the default False,
    ' it covers month two, and money is applied start to finish with no months skipped.
    iCount += CheckSetting("ApplyOverageToEnd", "If True, when extra monies are applied in a month, the extra monies will be applied to the end of the plan moving forward.  If false, all money applied to the plan will go start to finish without skipping any months.", "False", "Boolean", "PaymentPlans")
    iCount += CheckSetting("AttorneyBarNumberSearchHelp", "Help text for the Attorney Bar Number Search on the web application", "Enter the Attorney Bar Number", "String", "Web")

    iCount += CheckSetting("AutoAddEvidenceInfo", "If true, automatically adds evidence info record when exhibit info record is created", "False", "Boolean", "Evidence")
    iCount += CheckSetting("AutoCalculateDL", "Flag to indicate whether or not to auto calculate the DL number for a party.  (FL calculation)", "True", "Boolean", "Case.General")
    ' Worked example: with the default True, if the cashier date is Monday and the current date is
    ' Tuesday, Monday's accounting date counts as closed and the closeout menus stay hidden. With
    ' False, closure is looked up in the AccountingDate table and users close the day by hand.
    iCount += CheckSetting("AutoCloseAccountingDate", "Indicates if Accounting Date is auto-closed.  If True then Accounting Date is considered closed if the cashier date is not the same as the current date and the closeout menus will not appear in the Accounting menu.  If False then the application will check in the AccountingDate table to see if the day is closed and the closeout menus are visible under the Accounting menu for users to manually do closeouts and close the Accounting Date.", "True", "Boolean", "Accounting.Closeout")
    iCount += CheckSetting("AutoCloseCaseOnTransfer", "If true, cases will be automatically closed with no prompt if the case is transferred; if false, the case will remain open unless configured to prompt the user to close the case.", "False", "Boolean", "Case.Transfer")
    iCount += CheckSetting("AutoCreateRestitutionFees", "Whether or not Benchmark should auto create the casefees for restitution.", "True", "Boolean", "Restitution")
    iCount += CheckSetting("AutoeRecord", "flag to indicate whether or not to auto erecord when scanning/importing is complete.", "False", "Boolean", "eRecord")
    iCount += CheckSetting("AutoFinalizePendingReports", "Auto Finalize All reports Displayed in the report form regardless of their state (even reports that still need signatures)", "False", "Boolean", "Reports.Finalize")
    iCount += CheckSetting("AutoPopulateAppealAttorneyParties", "Controls whether to automatically add attorneys associated to selected case parties to the appeal", "False", "Boolean", "Appeals")
    iCount += CheckSetting("AutoPopulateCourtPhaseDispositionJudge", "Auto Populate the judge on the Court Phase to match the Case Judge and allow for the user to change if necessary.", "False", "Boolean", "Case.Charges")
    iCount += CheckSetting("AutoPopulateDLSuspensionEndDate", "Determines if the DLSuspensionEndDate should auto-populate.", "False", "Boolean", "Case.Charges")
    iCount += CheckSetting("AutoPopulateEvidenceInfoFromExhibitInfo", "If true, automatically copies exhibit info into evidence info record", "False", "Boolean", "Evidence")
    iCount += CheckSetting("AutoPopulateProbationEndDate", "Flag to indicate whther or BM should auto calculate the probation end date.", "False", "Boolean", "Case.Charges")
    iCount += CheckSetting("AutoSelectLastChoiceInDropDown", "Allow the docket grid to auto select the last choice in the drop down when entering a docket code", "False", "Boolean", "CaseDockets")

    ' The default is a sort clause of field and direction, "CitationNumber ASC". Per the
    ' description, sorting by CitationID instead gives the order in which the citations were
    ' scanned.
    iCount += CheckSetting("BatchCitationSortOrderField", "Field to sort the citation grid in batch entry.  To attain scan order sort, please use CitationID.", "CitationNumber ASC", "String", "CitationWizard")
    iCount += CheckSetting("BCCSAllowPartialPaymentWhenChargesDisposed", "Partial payments when charges are disposed", "False", "Boolean", "BenchmarkCreditCardService")
    ' Per the description, the flag matters only when the case itself also allows school election.
    ' Only True combined with a case that allows it yields 1 in AllowSchool; every other
    ' combination yields 0.
    iCount += CheckSetting("BCCSAllowSchoolElection", "Indicates if School Election should be allowed.  If True AND the case allows for school election, then a 1 will be returned in the AllowSchool field, otherwise a 0 will be returned.", "False", "Boolean", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSConfidentialCourtTypeCodes", "A comma-separated list of court type codes to control sending confidential placeholders for defendant information during a BCCS case lookup.", "", "String", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeCasePartyTypes", "A comma-separated list of case party types to exclude when performing a name look up.", "", "String", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeCasesSentToCollections", "Exclude cases that have been sent to collections.", "False", "Boolean", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeCasesWithPIA", "Exclude cases with a Plea in Absentia.", "False", "Boolean", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeCitationAccident", "Exclude Cases with a citation where Crash = 1", "False", "Boolean", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeCitationFatalInjury", "Exclude cases with a citation where FatalInjury = True", "False", "Boolean", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeCitationInjury", "Exclude Cases with a citation where Injury = 1", "False", "Boolean", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeCitationSeriousInjury", "Exclude cases with a citation where SeriousInjury = True", "False", "Boolean", "BenchmarkCreditCardService")
    ' Worked example of the rule in the description: with a value of 20, a citation for 65 in a
    ' posted 40 has an overage of 25, which is greater than 20, so the case is excluded. A
    ' citation for 55 in a 40 (overage 15) stays included.
    iCount += CheckSetting("BCCSExcludeCitationSpeedLimitOverage", "Exclude cases where the ActualSpeed - PostedSpeed > value.", "0", "Int32", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeFutureCourtDates", "Exclude cases with future court dates.", "False", "Boolean", "BenchmarkCreditCardService")
    ' The type name here is written "int32" in lower case, while other rows use "Int32" or
    ' "Integer" for whole numbers. Any ordinal comparison of the type text treats these three
    ' spellings as different strings. Worked example from the description: with 17, a defendant
    ' aged 16 is excluded and one aged 17 is not.
    iCount += CheckSetting("BCCSExcludeMinimumAge", "Exclude Cases where defendant is under set value years old. Example: 17", "0", "int32", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludePaymentPlan", "Exclude cases on a payment plan.", "False", "Boolean", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSExcludeProbation", "Exclude cases on probation.", "False", "Boolean", "BenchmarkCreditCardService")
    iCount += CheckSetting("BCCSMinimumPartialPaymentAmount", "Indicates what the minimum partial payment amount is if a case is not on a payment plan and the court type BCCSAllowPartialPayment = true", "0", "Decimal", "BenchmarkCreditCardService")
    iCount += CheckSetting("BenchmarkWebCCISAutoLoginCode", "UserAutoLoginCode to pass in Benchmark Web URL to auto-authenticate a secure user.  Primarily used for CCIS users.", "", "Int32", "Web")
    ' The default 100002446 is passed as text with type Int32. It fits well within Int32's maximum
    ' of 2,147,483,647. eFileServicePartyID further down uses the next number, 100002447, so the
    ' two defaults point at different party records.
    iCount += CheckSetting("BenchmarkWebPartyID", "PartyID of the tblParty record that benchmark web will use to make database changes", "100002446", "Int32", "Web")
    iCount += CheckSetting("BenchmarkWebUrl", "Public web address for court case web (Required for FACC Export)", "http://portal.example/CourtCaseWeb", "String", "Web.Urls")
    iCount += CheckSetting("BookingNumberSearchHelp", "Help text for the Booking Number Search on the web application", "Enter the Booking Number", "String", "Web")
    ' Per the description, with the default True a user holding ViewEditPrivateNote sees every
    ' private note. With False, the same user also needs each note to be shared with them. Under
    ' either value, users always see their own notes.
    iCount += CheckSetting("BypassSharingCheckForPrivateNotes", "If True, access to private notes is only controlled by the user having the right ViewEditPrivateNote. If False, access to private notes still requires the right ViewEditPrivateNote, but also requires the note to be shared with the user. In either setting scenario, users still have access to their own notes.", "True", "Boolean", "Case.Notes")

    iCount += CheckSetting("CalculateActiveBondAmount", "Flag to Calculate Bond Amount for Related Charges", "True", "Boolean", "Case.Bonds")
    ' The default "0" is typed "Integer" here rather than "Int32". Per the description, 0 keeps
    ' each consolidated docket's original DocketDate and its record create date, while 1 stamps
    ' the dockets with the current date.
    iCount += CheckSetting("CaseConsolidationDocketDateDefault", "Valid entries are 0 = original date and  1 = current date.  The consolidated case dockets will use either the original DocketDate or the current date depending upon this setting.  If original date is selected, the createdate date of the record will also be preserved.", "0", "Integer", "Case.Consolidation")
    iCount += CheckSetting("CaseDocketShowAssignedInfo", "Shows the fields to that capture who indexed the docket and attached it to the case during batch scanning/docketing.", "False", "Boolean", "CaseDockets")
    ' A doubled quote inside a Visual Basic string literal produces one quote character. The
    ' stored description therefore reads Show/hide a field named "Docket Code", with single quote
    ' marks around the field name. The same escaping is used in several later rows.
    iCount += CheckSetting("CaseDocketShowDocketCode", "Show/hide a field named ""Docket Code"" that displays the corresponding Docket Code of the Docket Text.", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("CaseDocketShowFiledByUser", "Show/hide a field named ""Filed By"" to capture who filed the actual document.", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("CaseDocketShowScanBatchID", "Show/hide a field named ""ScanBatchID"" that displays the corresponding ScanBatchID of the Docket.", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("CaseEventRecorderEnabled", "Enable Audio Recorder for Case Events", "False", "Boolean", "CaseEvents")
    iCount += CheckSetting("CaseNumberAgencySearchHelp", "Help text for the Agency Case Number Search on the web application", "", "String", "Web")
    iCount += CheckSetting("CaseNumberFormat", "The case number format used in the county", "<year><seq><casetype>", "String", "No Longer Used")
    ' The pattern has three named groups: year (two digits, or four digits starting with 19 or
    ' 20), casetype (one or more letters) and seq (one to six digits). Between groups it lazily
    ' allows spaces or tabs. The pattern has no ^ or $ anchors, so in .NET it can match part of a
    ' longer input, such as a case number embedded in other text.
    iCount += CheckSetting("CaseNumberRegEx", "The regular expression for case number search field", "(?<year>((\d\d)|((19|20)\d\d)))[ \t]*?(?<casetype>[a-zA-Z]+)[ \t]*?(?<seq>\d{1,6})", "String", "No Longer Used")
    iCount += CheckSetting("CaseNumberSAOSearchHelp", "Help text for the SAO Case Number Search on the web application", "", "String", "Web")
    ' Trace of this help text's example against CaseNumberRegEx: for "2004 TR 000123", year first
    ' tries two digits, "20", and fails because casetype then meets "0". It backtracks to the
    ' four-digit alternative, giving year 2004, casetype TR and seq 000123. The short form
    ' "04TR123" gives year 04, casetype TR and seq 123.
    iCount += CheckSetting("CaseNumberSearchHelp", "Help text for the Case Number Search on the web application", "Case Number must be in formay Year Case Type Six digit number like (2004 TR 000123)", "String", "Web")
    iCount += CheckSetting("CaseNumberWarrantSearchHelp", "Help text for the Warrant Number Search on the web application", "", "String", "Web")
    iCount += CheckSetting("CasePartiesShowInactiveAttorneys", "Automatically hide deactivated attorneys from cases if a county does not want to see the old attorneys on the case", "False", "Boolean", "Parties")
    iCount += CheckSetting("CasePartyAttorneyAppointedText", "Ability to change the word ""Appointed"" from the attorney section of the Case Parties screen.", "Appointed", "String", "Case.Parties")
    iCount += CheckSetting("CaseSearchGridLayout", "XML Containing Case Search Grid Layout Information", "", "String", "General.Layout")
    iCount += CheckSetting("CaseSearchSingleCaseNumberEntry", "Either show a single box or multiple boxes on the Case Number Search Screen.", "False", "Boolean", "Case.Search")
    ' Unlike the other font sizes in this list, which use Int32, this one is typed Decimal, so a
    ' value such as "8.5" is well-formed for it.
    iCount += CheckSetting("CaseTabFontSize", "Font size in case style tab", "8", "Decimal", "General")
    ' The enumeration is packed into the description as value = name pairs. The default "1"
    ' selects Simple; 0 is None and 2 is the complex tracker. Only these three values are
    ' described.
    iCount += CheckSetting("CaseTrackerEnabled", "Enumeration: 0 = None:1 = Simple: 2 = Complexed", "1", "Int32", "CaseTracker")
    iCount += CheckSetting("CaseTypeCodeAndDescriptionInGeneralScreen", "Show the case type code and description in the general screen header for civil cases", "False", "Boolean", "Case.General.Civil")
    ' The description contains typographic single quotes rather than ASCII apostrophes. Saving
    ' this source file in an encoding that cannot represent them would change the stored
    ' description text. The en dash in the email subject defaults further down carries the same
    ' risk.
    iCount += CheckSetting("CashierPartialPaymentFeeOptionText", "Used to change the verbiage from ‘Partial Payment Fee’ to ‘{Any Desired Text Here}’ on checkbox through Cashier screen.", "Partial Payment Fee", "String", "Cashiering")
    ' Worked example from the description: a case has a restitution fee with 30 outstanding and
    ' two other fees with balances. With the default True, cashiering takes only the restitution
    ' fee, however many other fees are owed. With False, those other fees are not set aside.
    iCount += CheckSetting("CashierRestitutionAlone", "When set to true, cashiering a case with a restitution fee that has amount outstanding > 0 will only cashier the restitution fee(s) regardless of how many fees have amounts outstanding.", "True", "Boolean", "Financial.Transaction")
    ' The CCISRoleMapping rows carry numeric suffixes from _0 to _17, and each number appears
    ' exactly once across these 18 rows. The rows are listed alphabetically by name, not by
    ' suffix, so the suffix is the only place the number lives. A new role row with a suffix
    ' already in use would break that one-row-per-number pattern.
    iCount += CheckSetting("CCISRoleMappingAttorneyGeneral_11", "CCIS Role Mapping to tblRole for Attorney General, Dept of Children and Family", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingAttorneyOfRecord_5", "CCIS Role Mapping to tbRole for Attorney of Record", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingBulkRecords_13", "CCIS Role Mapping to tblRole for Commercial Purchasers of Bulk Records", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingClerk_3", "CCIS Role Mapping to tbRole for Clerk Personnel", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingCourt_2", "CCIS Role Mapping to tbRole for Court Personnel", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingGovernment_8", "CCIS Role Mapping to tbRole for General Government and Constitutional Officers", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingGuardianAdLitem_16", "CCIS Role Mapping to tblRole for Statewide Guardian Ad Litem", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingJA_1", "CCIS Role Mapping to tbRole for JA's", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingJAC_17", "CCIS Role Mapping to tblRole for JAC", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingJudge_0", "CCIS Role Mapping to tbRole for Judge", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingLawEnforcement_10", "CCIS Role Mapping to tblRole for Law Enforcement", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingOfficeOfCriminalConflict_15", "CCIS Role Mapping to tblRole for Office of Criminal Conflict and Civil Regional Counsel", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingParty_6", "CCIS Role Mapping to tbRole for Party", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingPublic_9", "CCIS Role Mapping to tblRole for Public Internet (Anonymous)", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingPublicDefender_14", "CCIS Role Mapping to tblRole for Public Defender", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingSchoolBoard_12", "CCIS Role Mapping to tblRole for School Board (Truancy)", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingStateAttorney_4", "CCIS Role Mapping to tbRole for State Attorney", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CCISRoleMappingSubscriberPublicStation_7", "CCIS Role Mapping to tbRole for Public in Clerk's Office and Registered Users", "", "String", "CCIS.RoleMapping")
    iCount += CheckSetting("CentralScanImprint", "Determines whether images will be imprinted during the central scan process.", "False", "Boolean", "Documents")
    iCount += CheckSetting("CheckCaseDocketSpelling", "Check Spelling Of Docket Entries", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("CheckExportCounter", "A date and count tracker for IFAS AP file exports", "", "String", "Accounting.Checks")
    iCount += CheckSetting("CheckNameFormat", "Control the format of check names; 0 (Default): No changes to the default behavior, 1 (Proper Name): Prefix First Middle Last Suffix, 2 (Display Name): Last, Prefix First Middle Suffix", "0", "Int32", "Accounting.Checks")
    ' The description packs the whole CaseEventRequiredOption enumeration, 0 through 3, into one
    ' string. The row below repeats it word for word. Both default to 0, no event required. The
    ' speed-difference variant two rows down adds a threshold to the same option.
    iCount += CheckSetting("CitationCaseEventRequired_FatalInjury", "CaseEventRequiredOption: 0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = Case Event Required and user is required to select", "0", "Int32", "Citations")
    iCount += CheckSetting("CitationCaseEventRequired_SeriousInjury", "CaseEventRequiredOption: 0 = no event required, 1 = CaseEvent required but do not prompt to schedule an event in case creation, 2 = case evnt is required and DO prompt to schedule an event in case creation, 3 = Case Event Required and user is required to select", "0", "Int32", "Citations")
    ' The default packs two values into one String joined by a pipe: the CaseEventRequiredOption
    ' first, then the speed difference. "0|30" means option 0 with a difference of 30, for
    ' instance 75 in a 45 zone. The row is typed String rather than Int32 because of the pipe.
    iCount += CheckSetting("CitationCaseEventRequired_SpeedDifference", "[CaseEventRequiredOption]|difference in speed that triggers this requirement", "0|30", "String", "Citations")
    ' Worked example: with a value of 18, a defendant whose age is 17 on the date chosen by
    ' CitationEntryJuvenileAgeBaseDate (the next row, defaulting to CurrentDate) raises the
    ' Juvenile Defendant flasher, and one aged 18 does not.
    iCount += CheckSetting("CitationEntryConsiderJuvenileAge", "Age to determine Juvenile Defendant flasher on the citation entry screen. Defendants with an age below this value will cause a flasher to appear on the citation entry screen.", "0", "Int32", "Citations")
    iCount += CheckSetting("CitationEntryJuvenileAgeBaseDate", "Date by which to calculate defendant age for the Juvenile Defendant flasher on the citation entry screen. Valid options: CurrentDate, OffenseDate, CaseOpenDate", "CurrentDate", "String", "Citations")
    ' The type name is lower-case "string" here. Per the description, only QUEUE and BATCH are
    ' meaningful values, and any other text, such as "QUEUED", falls back to BATCH. That makes
    ' BATCH both the default and the catch-all.
    iCount += CheckSetting("CitationEntryMode", "Sets whether the user can key from batch or queue.  VALUES: QUEUE, BATCH (a value other than these two will default to BATCH)", "BATCH", "string", "Citations")
    iCount += CheckSetting("CitationEntryShowSSN", "Show SSN for parties in citation entry", "False", "Boolean", "Citations")
    ' Per the description, the expression is tested against one character at a time, not against
    ' the whole citation number. For example, a pattern of [A-Z0-9] applied to "AB-12" keeps A, B,
    ' 1 and 2 and drops the hyphen, leaving "AB12".
    iCount += CheckSetting("CitationNumberAllowedCharacters", "Regular expression that will be applied to each character (individually) in the citation number to determine if the character should be included. This setting left blank will mean no validation will occur", "", "String", "Citations")
    iCount += CheckSetting("CitationNumberSearchHelp", "Help text for the Citation Number search on the web application", "Enter the Citation Number", "String", "Web")
    iCount += CheckSetting("CitationVehicleTagNumberHelp", "Help text for the Citation Vehicle Tag Number search on the web application", "Search for any outstanding (not closed) cases associated to the target tag number.", "String", "Web")
    iCount += CheckSetting("CivilTraffic", "Civil Traffic Module Active", "False", "Boolean", "Modules")
    iCount += CheckSetting("ClearanceFormClearanceType", "The clearance type used when prompted to print the clearance for a citation.  ""Do you want to print the <type> clearance form?", "D6", "String", "Citations")
    ' Per the description, the listed casecharge field names are case sensitive.
    ' "ProbationStartDate" and "probationstartdate" would therefore not name the same field. The
    ' list is separated by commas.
    iCount += CheckSetting("ClearSentencingAdditionalFields", "Comma delimited list of casecharge fields to clear when clearing sentencing.  The fields in this list are case sensitive", "", "String", "Charges.ClearSentencing")
    iCount += CheckSetting("ClientSignatureFixedWidth", "Size of signature used in the desktop client in pixels", "0", "Int32", "Documents")
    iCount += CheckSetting("CloseCaseIfChargesDiposed", "Prompts user to close case if all charges are disposed.", "False", "Boolean", "Case.Charges")
    iCount += CheckSetting("CloseCaseIfChargesDiposedWithInitialAndProsecutor", "Prompts user to close case if all charges are disposed and both Initial and Prosecutor Phases are entered.", "False", "Boolean", "Case.Charges")
    ' The default ".4" is written without a leading zero and typed Decimal. Whether text like this
    ' reads as four tenths depends on the decimal separator of the culture that parses it.
    ' PaymentPlanInterestRate (".11") and several margin and stamp sizes follow the same form.
    iCount += CheckSetting("CollectionAgencyPercentageRate", "Default collection agency rate to be used on the cashier screen when a case has been sent to collections.", ".4", "Decimal", "Case.Collections")
    iCount += CheckSetting("CompareRecordedImage", "Indicate whether the recorded image should be compared to the sent image to ensure an updated image is received", "False", "Boolean", "eRecord")
    iCount += CheckSetting("ConfirmExitApplication", "Ask user if they are sure if they want to exit application when clicking the ""X""", "false", "Boolean", "General")

    iCount += CheckSetting("ConsiderationExpression", "A configurable Flee expression to get the eRecord consideration value.", "", "String", "eRecord")
    ' The default is an HTML fragment with line-break tags and an anchor whose attribute value is
    ' wrapped in doubled quotes. Those become plain quote characters in the stored string. Editing
    ' it means keeping every inner quote doubled, or the literal ends early and the file will not
    ' compile.
    iCount += CheckSetting("ContactInfo", "Court Case Web Top contact information", "Telephone (555)-555-0100<br/>Fax (555)-555-0101<br/><a href=""mailto:support@vendor.example"">Email: support@vendor.example</a>", "String", "General.Text")
    iCount += CheckSetting("ConvertAllGeneratedDocuments", "Convert documents generated by Benchmark when finalized.", "False", "Boolean", "Documents")
    iCount += CheckSetting("ConvertBMWebPDF", "flag to indicate whether or not to convert BM web efilings", "True", "Boolean", "Efiling")
    iCount += CheckSetting("ConvertFACCPortalPDF", "flag to indicate whether or not to convert FACC Portal efilings", "False", "Boolean", "Efiling")

    iCount += CheckSetting("CopyCreateAndModifyForDockets", "Copies the Create and Modify Information when dockets are consolidated ", "False", "Boolean", "CaseDockets")
    ' The county code "03" is typed String rather than Int32, which keeps its leading zero. Read
    ' as a number it would become 3. TCATSCountyCode ("00"), TCATSDefaultZip ("00000") and the
    ' FIPS codes in the eRecord rows use the same approach.
    iCount += CheckSetting("CountyCode", "OBTS Data Element:  Disposition Contributor", "03", "String", "OBTS Export")
    iCount += CheckSetting("CountyName", "The name of the county for display purposes on the web.", "Sample County", "String", "General.Text")
    iCount += CheckSetting("CourtCaseWebCCISLoginPartyID", "PartyID to include in case URL sent to CCIS to use as the login party when viewing case detail.", "0", "Int32", "No Longer Used")
    iCount += CheckSetting("CourtCaseWebUrl", "Public web address for court case web (Required for FACC Export)", "http://portal.example/CourtCaseWeb", "String", "Web.Urls")
    iCount += CheckSetting("CourtDocketProcessAllCourtResult", "When true, BM will process courtresults of SENTENCED and FAILEDTOAPPEAR as a muni system (processes for all selected cases)", "False", "Boolean", "Case")
    iCount += CheckSetting("CourtTypeCodesToExcludeBookingEvents", "A comma-delimited set of CourtType codes that do not require booking events to be added.", "", "String", "API.Booking")
    iCount += CheckSetting("CoverPageInsteadOfVolumeIndex", "Flag to indicate that a cover page should be used in place of  the Volume index before each individual volume", "False", "Boolean", "Appeals")

    iCount += CheckSetting("CreateNewDocketEntry", "When receiving the recorded documents, create a new docket entry in the case", "False", "Boolean", "eRecord")
    iCount += CheckSetting("CreateSeparateFilePerVolume", "When true, a separate file will created per appeal volume.", "False", "Boolean", "Appeals")
    iCount += CheckSetting("CreditCardAccount", "Credit Card Account with Provider.", "YOUR_ACCOUNT", "String", "CreditCard")
    iCount += CheckSetting("CreditCardProvider", "Credit Card Provider used by Benchmark to process interactive credit card payments (blank for myflorida.com, otherwise: selroVio.", "", "String", "CreditCard")

    iCount += CheckSetting("CSTAgencyName", "The name of the agency using the Citation Scan Transmitter.", "", "String", "CitationScanTransmitter")
    iCount += CheckSetting("CSTAllowSwornMagistrate", "Allow the citation scan transmitter to use a sworn magistrate.", "False", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTAllowSwornOfficer", "Allow the citation scan transmitter to use a sworn officer.", "False", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTBarCodeUseLocal", "Allow the citation scan transmitter to use the local barcode.", "True", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTBranchID", "The identificaiont number of the Branch using the citation scan transmitter.", "0", "Int32", "CitationScanTransmitter")
    iCount += CheckSetting("CSTCropScan", "Allow the citation scan transmitter to crop scanned images.", "True", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTDisplayIgnoreCheckDigit", "Allow the citation scan transmitter to display whether or not to ignore the check digit.", "True", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTHideAgency", "Allow the citation scan transmitter to hide/show the agency.", "False", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTHideBranch", "Allow the citation scan transmitter to hide/show the branch.", "False", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTIgnoreCheckDigitValue", "Allow the citation scan transmitter to ignore the value of the check digit.", "False", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTSelectOfficer", "Allow the citation scan transmitter to allow for officer selection.", "False", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("CSTSkipValidateCitationNumber", "Allow the citation scan transmitter to skip the validation process of the Citation Numbers.", "False", "Boolean", "CitationScanTransmitter")

    ' The default is empty. The description shows the shape of the expected value: a function call
    ' text with an @CaseID parameter, such as dbo.fnCCISCustomWebURL(@CaseID).
    iCount += CheckSetting("CustomBenchmarkWebURLFunction", "Function call for processing a custom web URL, blank if not used. Sample: dbo.fnCCISCustomWebURL(@CaseID)", "", "String", "Web.Urls")
    iCount += CheckSetting("CustomizableCaseHistoryFields", "Indicates if the case history popup should all fields from the populating query or only the original hard coded fields", "False", "Boolean", "Case.History")
    iCount += CheckSetting("CustomTCATSValidation", "Control usage of configurable or classic TCATS validation rules", "False", "Boolean", "TCATS.Queries")
    iCount += CheckSetting("CustomTopStampLocation", "Indicate whether the ""Top"" stamp should be positioned as a ""Top"" stamp or an ""UpperBottom"" stamp.", "Top", "String", "Documents")

    ' The Boolean default here is upper-case "FALSE", the third spelling of false in this list
    ' after "False" and "false". The group label "EXPORT" is also all capitals, while other rows
    ' use "Exports"; as plain strings these two labels differ.
    iCount += CheckSetting("D6DateOfFailureToComplyRequiredBy", "Send tblCompliance.RequiredBy instead of tblCompliance.DateActionOrdered for ICD D6 Field 7 Date of Failure to Comply", "FALSE", "Boolean", "EXPORT")
    iCount += CheckSetting("DashboardAutoRefreshInterval", "Interval in minutes for the refresh of the dashboard screen", "0", "Int32", "Dashboard")
    ' The default is a comma-separated list of four grouping fields. The last, "Days Late",
    ' contains a space, so a splitter that trims or splits on spaces as well as commas would break
    ' that entry in two.
    iCount += CheckSetting("DashboardGroupFields", "The fields to group by in Dashboard", "CourtType,ComplianceType,TaskType,Days Late", "String", "Dashboard")

    iCount += CheckSetting("DefaultBottomMargin", "Default bottom margin in generated appeals", "0.5", "Decimal", "Appeals")
    iCount += CheckSetting("DefaultCitationTemplateID", "The template ID to use in new citations", "1", "Int32", "Citations.Template")
    iCount += CheckSetting("DefaultExcludeHolidays", "1 = Indicates that the final calculated date should be moved if it falls on a holiday.  2 = Will exclude Weekends/Holidays in the calculation of the due date (counts business days only)", "0", "Int32", "DueDateCalculation")
    iCount += CheckSetting("DefaultExcludeWeekends", "1 = Indicates that the final calculated date should be moved if it falls on a holiday.  2 = Will exclude Weekends/Holidays in the calculation of the due date (counts business days only)", "0", "Int32", "DueDateCalculation")
    ' Each export path default ends with a backslash. A file name can therefore be appended
    ' directly to produce a full path, and Path.Combine on these values does not add a second
    ' separator.
    iCount += CheckSetting("DefaultExportPath", "Path to Export root directory", "\\imageserver.example\CourtImages\Exports\", "String", "Exports")
    iCount += CheckSetting("DefaultExportPathCCIS", "Path to Export root directory", "\\imageserver.example\CourtImages\Exports\CCIS\", "String", "Exports")
    iCount += CheckSetting("DefaultExportPathCCIS20", "Path to Export root directory for CCIS 2.0", "", "String", "Exports")
    iCount += CheckSetting("DefaultExportPathCCIS30", "Path to Export root directory for CCIS 2.0", "", "String", "Exports")
    iCount += CheckSetting("DefaultExportPathOBTS", "Path to Export root directory", "\\imageserver.example\CourtImages\Exports\OBTS\", "String", "Exports")
    iCount += CheckSetting("DefaultExportPathTCATS", "Path to Export root directory", "\\imageserver.example\CourtImages\Exports\TCATS\", "String", "Exports")
    ' The default "1" picks the second layout in the description, which nests by year, court type,
    ' sequence number, defendant identifier and CaseDocketID, then names the file by page number.
    ' Page numbers are padded to five digits, so page 3 becomes 00003.tif.
    iCount += CheckSetting("DefaultImageDirectoryStructure", "0 = [ImageUNC]\[Year]\[Month]\[Day]\[DocumentID].tif  1 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber]\[DefendantIdentifier]\[CaseDocketID]\[PageNumber].tif  PageNumbers are formatted 00001.tif  2 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber, Left(3)]\[SequenceNumber, Right(3)]\[DefendantIdentifier]\1-[CaseDocketID]\[PageNumber].tif", "1", "Integer", "Documents")
    iCount += CheckSetting("DefaultLeftMargin", "Default left margin in generated appeals", "0.5", "Decimal", "Appeals")
    iCount += CheckSetting("DefaultPaymentAmountToZero", "Set payment amount to zero", "False", "Boolean", "Cashiering")
    iCount += CheckSetting("DefaultPaymentLocation", "Determine whether payment location should be saved for users and defaulted to the last user setting.", "false", "Boolean", "Cashiering")
    ' Worked example: if a cashier last used a different payment location than the court type's
    ' DefaultPaymentLocation, 0 (the default) reuses the cashier's last one and 1 uses the court
    ' type's. This choice only matters when DefaultPaymentLocation, the row above, is turned on.
    iCount += CheckSetting("DefaultPaymentLocationPrecedence", "Determine whether the payment location is defaulted to the last used payment location or payment location specified on the court type. 0 = Last used payment location, 1 = DefaultPaymentLocation from Court Type.", "0", "Int32", "Cashiering")
    iCount += CheckSetting("DefaultPercentOfMonthlyIncome", "Default percentage to use when calculating payment plan amount based on monthly income", "0", "Int32", "PaymentPlans")
    iCount += CheckSetting("DefaultRecordingDocumentType", "The default recording doc type if it is not specified in the DocketCode", "CP", "String", "eRecord")
    iCount += CheckSetting("DefaultReportPath", "Path to Report root directory", "\\imageserver.example\CourtImages\Reports\", "String", "Reports")
    iCount += CheckSetting("DefaultRightMargin", "Default right margin in generated appeals", "0.5", "Decimal", "Appeals")
    iCount += CheckSetting("DefaultTopMargin", "Default top margin in generated appeals", "0.5", "Decimal", "Appeals")

    iCount += CheckSetting("DeleteEvidenceWhenCaseEvidenceDeleted", "If true, when a case evidence record is deleted, the associated evidence record and storage item records will also be deleted when there are no other case evidence records associated with the evidence", "False", "Boolean", "Evidence")
    iCount += CheckSetting("DeleteQuerySavesOnFinalize", "Flag to indicate whether or not the county want to retain report data (values,signatures etc,...)", "False", "Boolean", "Reports.Data")
    ' This Boolean row defaults to the digit "1" rather than a word; StoreImagesInDB uses "0" and
    ' WebUseImageWebService also uses "1". Visual Basic's CBool accepts numeric strings like
    ' these, but .NET's Boolean.Parse accepts only "True" or "False" in any case and throws
    ' FormatException on digits.
    iCount += CheckSetting("DesktopUseImageWebService", "Use internal web service to get image for docket", "1", "Boolean", "CaseDockets")
    iCount += CheckSetting("DisconnectParentProbationCase", "Determines if probation charge information is displayed from the parent case or the probation case.", "False", "Boolean", "Case.Probation")
    iCount += CheckSetting("DisplayFCTCNumber", "Determines if the FCTC column displays on the docket screen.  This setting controls both the client and the web", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("DisplayFCTCNumberInFirstColumn", "Flag to indicate whether or not to display the FCTC number in the first column of the casedocket grid", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("DisplayPaymentTypeDescription", "Determines if payment types show PaymentTypeDescription if true or just PaymentType if false", "False", "Boolean", "Financial.Transaction")
    iCount += CheckSetting("DLServiceProvider", "Service used to lookup DL information.", "", "String", "Case.Parties")
    iCount += CheckSetting("DocketEmailPromptForPages", "Prompt for specific pages or page ranges when emailing from the dockets tab.", "false", "Boolean", "E-Mail")
    iCount += CheckSetting("DriverLicenseNumberHelp", "Help text for the Drivers License Number search on the web application", "Enter the Drivers License Number", "String", "Web")

    ' The upper limit 2,147,483,647 quoted in the description is exactly Int32.MaxValue, so the
    ' Int32 type name allows the full stated range. Per the description, raising GapFill from 5 to
    ' 10 joins more nearby black marks into one object, which makes more pages count as non-blank.
    iCount += CheckSetting("DuplexScanning_GapFill", "Maximum spacing between black objects considered connected. Set it higher to cause broken objects to be considered as two parts of a larger object (causing more pages to be considered non-blank) or lower to cause neighboring black objects to be treated separately (causing more pages to be considered blank.) Range: 0 = GapFill = 2,147,483,647 Typical value: 5", "5", "Int32", "Scanning.Duplex")
    iCount += CheckSetting("DuplexScanning_IgnoreBorder", "Flag to do a quick search for over scan in the border, and moves detection area inside the detected over scanned border. Range: True or False Default: False", "False", "Boolean", "Scanning.Duplex")
    ' Per the description, with IgnoreBorder False a margin of 3 skips three pixel rows on each
    ' edge of the raw image. With IgnoreBorder True, the same three rows are measured inward from
    ' the detected border. The default 0 skips no rows either way.
    iCount += CheckSetting("DuplexScanning_Margin", "The number of rows of pixels to ignore on the edges (top, left, right and bottom) of the image. If IgnoreBorder is False, this margin applies to the sides of the original image. If IgnoreBorder is True, this margin is applied to the sides of the page, inside the detected border. Range: 0 = Margin = 2,147,483,647 Typical value: 0", "0", "Int32", "Scanning.Duplex")
    ' Per the description, the range starts at 1, not 0 as for GapFill and Margin. With the
    ' default of 10, a black mark 8 pixels wide and 8 high is ignored, while one 12 wide qualifies
    ' as content, since either dimension reaching the limit counts.
    iCount += CheckSetting("DuplexScanning_MinObjectDimension", "Minimum width or height of a black object considered non-blank. Set it higher to ignore larger objects (causing more pages to be considered blank) or lower to notice smaller objects (causing more pages to be considered non-blank.) Range: 1 = MinObjectDimension = 2,147,483,647 Typical value: 10", "10", "Int32", "Scanning.Duplex")

    iCount += CheckSetting("ECheckProvider", "ECheck Provider used by Benchmark to process truncated checks.", "", "String", "CreditCard")
    iCount += CheckSetting("ECitationPartyMatchUseExisting", "Citation service party matching logic.  If True, then the best matched party with the most cases assigned will be selected as the defendant on the case.  If False, then original party matching logic will be used.  With this setting False, if there is more than one matching party found in the database, a new party will be created.", "False", "Boolean", "Citations")
    iCount += CheckSetting("EFileAutoPostTrans", "flag to indicate whether or not to automatically post the eFile pay amount to the case upon acceptance.", "False", "Boolean", "Efiling")
    iCount += CheckSetting("eFileEmailAfterCompletion", "Email eFile confirmation after completing eFile", "False", "Boolean", "eFile")
    iCount += CheckSetting("eFileEmailBody", "Email body for eFile email confirmation", "", "String", "eFile")
    iCount += CheckSetting("eFileEmailFooter", "Email footer for eFile email confirmation", "", "String", "eFile")
    iCount += CheckSetting("eFileEmailSubject", "Email Subject for eFile email confirmation", "", "String", "eFile")
    iCount += CheckSetting("eFileFilingFee1", "The amount to charge for the up front filing fee for Northwind's portion of the up front filing fee", "", "Decimal", "CreditCard")
    iCount += CheckSetting("eFileFilingFee2", "The amount to charge for the up front filing fee for the court's portion of the up front filing fee", "", "Decimal", "CreditCard")
    iCount += CheckSetting("eFileFilingFeeAccount1", "The account code for the up front filing fee for Northwind's portion of the up front filing fee", "", "String", "CreditCard")
    iCount += CheckSetting("eFileFilingFeeAccount2", "The account code for the up front filing fee for the court's portion of the up front filing fee", "", "String", "CreditCard")
    iCount += CheckSetting("eFileImprintEveryPage", "Flag to indicate whether or not to imprint every page of an efiling", "False", "Boolean", "Documents")
    iCount += CheckSetting("EfileIntoTransferredCase", "Allows e-file into transferred case.", "False", "Boolean", "Efile")
    ' Both the default "true" and the type name "boolean" are lower case here. Any ordinal test
    ' against "Boolean" or "True" on the raw text would miss this row, while case-insensitive
    ' comparison or parsing treats it like the others.
    iCount += CheckSetting("EFileReviewQueueShowPartyAKAs", "Show the alternate names section in the eFile Party Review screen.", "true", "boolean", "Efiling")
    ' The default 100002447 is one above BenchmarkWebPartyID's 100002446. The two rows therefore
    ' default to separate party records, and changing one default does not affect the other.
    iCount += CheckSetting("eFileServicePartyID", "PartyID of the tblParty record that eFile Service will use to make database changes", "100002447", "Int32", "eFileService")
    iCount += CheckSetting("eFileStampAfterAccept", "flag to indicate that stamping efile images should occur when the efile is accepted.", "False", "Boolean", "Documents")

    iCount += CheckSetting("EMailBodyDefault", "The default body (message) of emails sent from Benchmark.", "", "String", "E-Mail")
    iCount += CheckSetting("EMailFooterDefault", "The default footer of emails sent from Benchmark.", "", "String", "E-Mail")
    iCount += CheckSetting("EmailFromAddress", "Email address the county wishes to use on email correspondence.", "", "String", "Email.Outbound")
    iCount += CheckSetting("EmailFromName", "Name that the county wished to use as the sender on email correspondence.", "", "String", "Email.Outbound")
    ' The subject template marks its fields with double braces, {{CaseNumber}} and {{CaseStyle}},
    ' and contains an en dash. The imprint and warrant status formats further down use single
    ' braces such as {filedate}, so the two template styles in this list are not interchangeable.
    iCount += CheckSetting("EMailSubjectDefault", "The default subject of emails sent from Benchmark.", "SERVICE OF COURT DOCUMENT – {{CaseNumber}}, {{CaseStyle}}", "String", "E-Mail")

    iCount += CheckSetting("EnableCheckAutoApprovals", "A flag to indicate whether CheckAccountApprovalLevels that allow can be auto-approved.", "False", "Boolean", "Accounting.Checks")
    iCount += CheckSetting("EnableCheckPrintApprovals", "Used to enable or disable multiple levels of print approvals", "False", "Boolean", "Accounting.Checks")
    iCount += CheckSetting("EnableCitationScanTransmitterOption", "Enable or disable the Citation Scan Transmitter from showing up as an option in the Main Menu - Case Sub Menu.", "True", "Boolean", "CitationScanTransmitter")
    iCount += CheckSetting("EnableFiledByDropDown", "Determines if the Filed By field on the docket tab will be a list of case parties or a free type field.  If false, the Filed By field allows free type text.  If true, the Filed By field will be a drop down of case parties that have not been deactivated.", "false", "Boolean", "CaseDockets")
    iCount += CheckSetting("EnableOfficerFilteringInSelectEvent", "Enables the ability to filter events by the availablity of an officer", "False", "Boolean", "Case.EventTypes")
    iCount += CheckSetting("EnableSelectAllCheckAccounts", "Used to enable or disable the availability of the ""ALL"" option from the check accounts dropdown.", "False", "Boolean", "Accounting.Checks")
    iCount += CheckSetting("EnableWarrantStatusImageStamping", "Set whether applicable docket entries will be stamped with each change of warrant status.", "false", "Boolean", "API.Warrants")

    iCount += CheckSetting("EndPoint", "URL of the credit card processing service", "https://test.myfloridacounty.com/myflc-pay/OpenPay.do?", "String", "CreditCard")
    iCount += CheckSetting("EnforceNewPasswordSecurity", "Determines whether or not the new password security features as stated in feature #2976 should be enforced.", "False", "Boolean", "Security.Password")
    iCount += CheckSetting("ERecordAllowColorImages", "Indicates if color images are allowed to be erecorded", "false", "Boolean", "eRecord")
    iCount += CheckSetting("ERecordAppendDocketText", "The configured text to append to the docket text of the recorded item.", "", "String", "eRecord")
    iCount += CheckSetting("ERecordCountyFIPSCode", "The County FIPS code to be used for eRecord submissions", "", "String", "eRecord")
    ' The description allows two formats, tiff and pdf, and the default is the lower-case "tiff".
    ' The text is passed as given, so any comparison of this value against "TIFF" depends on
    ' whether the reader ignores case.
    iCount += CheckSetting("ERecordImageSubmitFormat", "Format to submit images to the eRecording provider: tiff, pdf", "tiff", "String", "eRecord")
    iCount += CheckSetting("ERecordRequiresRedaction", "Control flag for eRecord service to only send documents that have already been redacted.", "False", "Boolean", "eRecord")
    iCount += CheckSetting("ERecordServicePartyID", "The PartyID to use for the eRecord Service to log in when interacting with the Benchmark Datalayer.", "", "Int32", "eRecord")
    iCount += CheckSetting("ERecordStateCode", "The State code to be used for eRecord submissions", "FL", "String", "eRecord")
    iCount += CheckSetting("ERecordStateFIPSCode", "The State FIPS code to be used for eRecord submissions", "12", "String", "eRecord")
    iCount += CheckSetting("ERecordSubmitterPartyID", "PartyID for the submitter party for eRecord submissions.", "", "Int32", "eRecord")
    ' This list and ErrorEmailToAddresses are separated by semicolons, while most other lists here
    ' (WebEventChangeEmailCC, WLCourtTypes, WarrantStatusToStamp) use commas. Each row's separator
    ' is stated only in its own description.
    iCount += CheckSetting("ErrorEmailCCAddresses", "List of email addresses, seperated by ';', to cc when sending the error information to when the user clicks the send on the error popup screen", "support@vendor.example", "String", "Error")
    iCount += CheckSetting("ErrorEmailToAddresses", "List of email addresses, seperated by ';', to send the error information to when the user clicks the send on the error popup screen", "errors@vendor.example", "String", "Error")
    ' Worked example of the threshold: with the default 100, a case carrying 100 fees hides its
    ' zero-balance fees on the cashier screen, while a case with 99 fees still shows them. The
    ' description says "this number of fees or greater", so the limit itself counts.
    iCount += CheckSetting("ExcludeZeroBalanceFeesFromCashierThreshold", "When a case has this number of fees or greater, BM will not display any zero balance fees in the cashier screen.", "100", "Int32", "Cashiering")
    iCount += CheckSetting("ExpandCaseReceiptItemDetails", "Determines whether Benchmark should automatically expand list of case fees item details in the Cashier screen", "True", "Boolean", "Case")
    iCount += CheckSetting("ExternalImageFileShare", "External image file share for priming a vendor system", "", "String", "Image")
    iCount += CheckSetting("ExternalImageProvider", "External image provider", "", "String", "Image")

    iCount += CheckSetting("FCSAddFailedSchoolFee", "Indicates if the failed to complete school fee should be added when a defendant fails to complete school.", "False", "Boolean", "Case.Fees")
    iCount += CheckSetting("FCSAddLateFee", "Indicates if the late fee should be added when a defendant fails to complete school.", "False", "Boolean", "Case.Fees")
    iCount += CheckSetting("FCSReverseBaseFineReduction", "Determines if the reduction in base fine will be reversed when the defendant fails to complete a traffic school election.", "False", "Boolean", "Case.Fees")
    iCount += CheckSetting("FileStampBeforeErecord", "Flag to indicate whether or not to file stamp before erecording", "True", "Boolean", "Documents")
    iCount += CheckSetting("FilterEventsByCourtType", "Determines if the Add Event screen will filter event types and judges based on the court type of the case.", "false", "Boolean", "CaseEvents")
    iCount += CheckSetting("ForceScanPageCountMatch", "Force rescan if the page count does not match.", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("ForceStatuteMatch", "Set whether booking cases should adhere to a forced statute match.", "False", "Boolean", "API.StatuteMatch")
    iCount += CheckSetting("FormatDLWithDashes", "Indicates if the FL drivers license numbers should be formatted with dashes.", "False", "Boolean", "Parties")

    iCount += CheckSetting("GeneralChargeDescription", "Used to parse text on the General Charges window when not blank.", "", "String", "Case.General")
    iCount += CheckSetting("GenerateClearanceForComplianceActionTypes", "A comma separated list of compliance actions that should perform the clearance logic when the case is paid in full", "", "String", "TCATS.Queries")
    iCount += CheckSetting("GeneratePaymentPlanPayeeChecks", "Control whether users can select payees to receive checks for a payment plan.", "False", "Boolean", "PaymentPlans")

    iCount += CheckSetting("HideResultedCaseEventsICP", "Controls the default behavior for filtering cases in ICP based on the associated case event's court result", "False", "Boolean", "InCourt")
    iCount += CheckSetting("HigherTribunalTitle", "I", "H.T.", "String", "Appeals")

    ' The default is built at run time by joining lines with vbCrLf, so the stored text begins and
    ' ends with a line break. It lists twelve OrderItemBase entries whose Order values run 0
    ' through 11 with no gaps or repeats. Keeping the Order values unique and contiguous matters
    ' if the list is reordered. The declared encoding utf-16 matches how .NET holds strings in
    ' memory. The line break between the xmlns attributes sits inside the start tag, where XML
    ' allows whitespace.
    iCount += CheckSetting("ICPCourtCaseChargeSentencingLayout", "Ability to order of fields on sentence tab.", vbCrLf &
      "<?xml version=""1.0"" encoding=""utf-16""?>" & vbCrLf &
      "<OrderItemCollection xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""" & vbCrLf &
      "xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf &
      "  <Key>ICPCourtCaseChargeSentencingLayout</Key>" & vbCrLf &
      "  <Display>Court Case Charge Sentencing</Display>" & vbCrLf &
      "  <Children>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>OBTS</Key>" & vbCrLf &
      "      <Order>0</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>Cases</Key>" & vbCrLf &
      "      <Order>1</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>Judge_CaseEventDate</Key>" & vbCrLf &
      "      <Order>2</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>Appearance_Actions_Appointed</Key>" & vbCrLf &
      "      <Order>3</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>Charges</Key>" & vbCrLf &
      "      <Order>4</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>SentenceConfinement</Key>" & vbCrLf &
      "      <Order>5</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>CourtCoustsFines</Key>" & vbCrLf &
      "      <Order>6</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>ProbationCommunity</Key>" & vbCrLf &
      "      <Order>7</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>CommentsNotes</Key>" & vbCrLf &
      "      <Order>8</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>Motions</Key>" & vbCrLf &
      "      <Order>9</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>SpecialConditions</Key>" & vbCrLf &
      "      <Order>10</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "    <OrderItemBase>" & vbCrLf &
      "      <Key>NextAppearance</Key>" & vbCrLf &
      "      <Order>11</Order>" & vbCrLf &
      "    </OrderItemBase>" & vbCrLf &
      "  </Children>" & vbCrLf &
      "</OrderItemCollection>" & vbCrLf, "String", "InCourt")
    ' The ribbon default nests three levels: tabs, groups inside each tab, and items inside each
    ' group. Order values restart at 0 under every parent. The tab_court_events tab has two groups
    ' with 3 and 12 items; tab_event_cases has four groups with 3, 7, 2 and 3 items. The key
    ' add_case appears in two different groups, so keys are unique only within their own group.
    ' Like the row above, the text starts and ends with vbCrLf.
    iCount += CheckSetting("ICPDefaultRibbonLayout", "Ability to configure items on the ICP toolbar per installation.", vbCrLf &
      "<?xml version=""1.0"" encoding=""utf-16""?>" & vbCrLf &
      "<RibbonConfig xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""" & vbCrLf &
      "xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf &
      "  <Tabs>" & vbCrLf &
      "    <RibbonItemConfig>" & vbCrLf &
      "      <Key>tab_court_events</Key>" & vbCrLf &
      "      <Order>0</Order>" & vbCrLf &
      "      <Children>" & vbCrLf &
      "        <RibbonItemConfig>" & vbCrLf &
      "          <Key>docket</Key>" & vbCrLf &
      "          <Order>0</Order>" & vbCrLf &
      "          <Children>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>add_event</Key>" & vbCrLf &
      "              <Order>0</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>remove_event</Key>" & vbCrLf &
      "              <Order>1</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>add_case</Key>" & vbCrLf &
      "              <Order>2</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "          </Children>" & vbCrLf &
      "        </RibbonItemConfig>" & vbCrLf &
      "        <RibbonItemConfig>" & vbCrLf &
      "          <Key>event_information</Key>" & vbCrLf &
      "          <Order>1</Order>" & vbCrLf &
      "          <Children>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>event_type</Key>" & vbCrLf &
      "              <Order>0</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>event_date</Key>" & vbCrLf &
      "              <Order>1</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>start_time</Key>" & vbCrLf &
      "              <Order>2</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>case_count</Key>" & vbCrLf &
      "              <Order>3</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>defendant_count</Key>" & vbCrLf &
      "              <Order>4</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>event_judge</Key>" & vbCrLf &
      "              <Order>5</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>primary_clerk</Key>" & vbCrLf &
      "              <Order>6</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>secondary_clerk</Key>" & vbCrLf &
      "              <Order>7</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>event_state_attorney</Key>" & vbCrLf &
      "              <Order>8</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>state_attorney</Key>" & vbCrLf &
      "              <Order>9</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>event_public_defender</Key>" & vbCrLf &
      "              <Order>10</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>public_defender</Key>" & vbCrLf &
      "              <Order>11</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "          </Children>" & vbCrLf &
      "        </RibbonItemConfig>" & vbCrLf &
      "      </Children>" & vbCrLf &
      "    </RibbonItemConfig>" & vbCrLf &
      "    <RibbonItemConfig>" & vbCrLf &
      "      <Key>tab_event_cases</Key>" & vbCrLf &
      "      <Order>1</Order>" & vbCrLf &
      "      <Children>" & vbCrLf &
      "        <RibbonItemConfig>" & vbCrLf &
      "          <Key>courtsaction_ribbongroup</Key>" & vbCrLf &
      "          <Order>0</Order>" & vbCrLf &
      "          <Children>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>show_court_actions</Key>" & vbCrLf &
      "              <Order>0</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>sentence_case</Key>" & vbCrLf &
      "              <Order>1</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>dispose_case</Key>" & vbCrLf &
      "              <Order>2</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "          </Children>" & vbCrLf &
      "        </RibbonItemConfig>" & vbCrLf &
      "        <RibbonItemConfig>" & vbCrLf &
      "          <Key>cases_court_event_actions</Key>" & vbCrLf &
      "          <Order>1</Order>" & vbCrLf &
      "          <Children>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>cases_court_result</Key>" & vbCrLf &
      "              <Order>0</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>print_form</Key>" & vbCrLf &
      "              <Order>1</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>Documents _Forms</Key>" & vbCrLf &
      "              <Order>2</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>cases_plea</Key>" & vbCrLf &
      "              <Order>3</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>add_quick_docket</Key>" & vbCrLf &
      "              <Order>4</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>add_case</Key>" & vbCrLf &
      "              <Order>5</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>add_related_case</Key>" & vbCrLf &
      "              <Order>6</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "          </Children>" & vbCrLf &
      "        </RibbonItemConfig>" & vbCrLf &
      "        <RibbonItemConfig>" & vbCrLf &
      "          <Key>case_processactions</Key>" & vbCrLf &
      "          <Order>2</Order>" & vbCrLf &
      "          <Children>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>Add_CaseProcessAction</Key>" & vbCrLf &
      "              <Order>0</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>case_process_actions</Key>" & vbCrLf &
      "              <Order>1</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "          </Children>" & vbCrLf &
      "        </RibbonItemConfig>" & vbCrLf &
      "        <RibbonItemConfig>" & vbCrLf &
      "          <Key>case_information</Key>" & vbCrLf &
      "          <Order>3</Order>" & vbCrLf &
      "          <Children>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>view_case_charges_details</Key>" & vbCrLf &
      "              <Order>0</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>view_case_fees</Key>" & vbCrLf &
      "              <Order>1</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "            <RibbonItemConfig>" & vbCrLf &
      "              <Key>view_case_dockets</Key>" & vbCrLf &
      "              <Order>2</Order>" & vbCrLf &
      "            </RibbonItemConfig>" & vbCrLf &
      "          </Children>" & vbCrLf &
      "        </RibbonItemConfig>" & vbCrLf &
      "      </Children>" & vbCrLf &
      "    </RibbonItemConfig>" & vbCrLf &
      "  </Tabs>" & vbCrLf &
      "</RibbonConfig>" & vbCrLf, "String", "InCourt")
    iCount += CheckSetting("ICPEmailFrom", "ICP email from field.", "", "String", "InCourt")
    iCount += CheckSetting("ICPEmailServer", "ICP mail server address with port.", "", "String", "InCourt")
    iCount += CheckSetting("ICPEmailTo", "ICP email to field.", "", "String", "InCourt")
    iCount += CheckSetting("ICPFilterSelectedEvents", "Controls the default behavior for filtering case events in ICP based on the currently open event", "False", "Boolean", "InCourt")
    iCount += CheckSetting("ICPMuniSentencingFLDisplay", "Control whether the display the Muni FL ICP sentencing fields or the standard Muni ICP sentencing fields.", "false", "Boolean", "InCourt")
    iCount += CheckSetting("ICPNewBondAddRelatedCases", "Controls whether bonds created through ICP automatically add related case records for cases with the same defendant on the same event.", "False", "Boolean", "InCourt")
    ' Per the description, the value holds up to five comma-separated entries, each a DocketCode
    ' that may be followed by a pipe and an owner object of case or fee. A value such as
    ' CODEA|case,CODEB,CODEC|fee gives three codes, two of which name an owner. Other owner
    ' objects are not supported.
    iCount += CheckSetting("ICPQuickDocketCodes", "Five Docket codes to be used in ICP fees tab.  The format should be DocketCode|ownerobject for one code. The codes should be separated by commas.  The DocketCode is the DocketCode from tblDocketCode.  The 'pipe' followed by the ownerobject is only necessary if the docket code is an autodocket.  the only choices for ownerobject are 'case' and 'fee'.  Any other docket codes that require a different object will not work here.", "", "String", "InCourt")
    iCount += CheckSetting("ICPUseCourtCaseChargeSentencingControl", "Enables the ICP application to use the Zendano style view for the court event.", "0", "Int32", "InCourt")
    iCount += CheckSetting("ImageMinimumDPI", "If set, will ensure the DPI of documents being saved is at least this value", "", "Int32", "Image")
    iCount += CheckSetting("ImageUNC", "Image Share", "\\imageserver.example\CourtImages\", "String", "Documents")
    iCount += CheckSetting("ImageWebServiceEndPoint", "Web Service URL image retrieval", "", "string", "Dockets")
    ' The ImprinteFile rows (font size, format, X and Y) mirror the plain Imprint rows below, with
    ' identical numeric defaults of 30, 10 and 10. They differ only in format text: eFiled Date
    ' versus Filed Date. Changing one set leaves the other untouched.
    iCount += CheckSetting("ImprinteFileFontSize", "Size of Font for Imprint", "30", "Int32", "Documents")
    iCount += CheckSetting("ImprinteFileFormat", "Format of image imprint", "eFiled Date: {filedate}", "String", "Documents")
    iCount += CheckSetting("ImprinteFileXLoc", "X Axis Location of Imprint", "10", "Int32", "Documents")
    iCount += CheckSetting("ImprinteFileYLoc", "Y Axis Location of Imprint", "10", "Int32", "Documents")
    iCount += CheckSetting("ImprintFontSize", "Size of Font for Imprint", "30", "Int32", "Documents")
    iCount += CheckSetting("ImprintFormat", "Format of image imprint", "Filed Date: {filedate}", "String", "Documents")
    iCount += CheckSetting("ImprintPageNumber", "Determines whether or not sdtamp documents with page number at the bottom.  Format used is currently hardcoded to ""Page {x} of {xx}""", "False", "Boolean", "Documents")
    ' The format's two tokens are filled per page; on the second page of a five-page document, {x}
    ' of {xx} reads "Page 2 of 5". Its position comes from ImprintPageNumXLoc and
    ' ImprintPageNumYLoc, defaulting to 900 and 3240, far below the 10,10 of the date imprint.
    iCount += CheckSetting("ImprintPageNumFormat", "Format of page number imprint", "Page {x} of {xx}", "String", "Documents")
    iCount += CheckSetting("ImprintPageNumXLoc", "X Axis Location of Page Number Imprint", "900", "Int32", "Documents")
    iCount += CheckSetting("ImprintPageNumYLoc", "Y Axis Location of Page Number Imprint", "3240", "Int32", "Documents")
    iCount += CheckSetting("ImprintStampFirstPageOnly", "Flag to indicate whether or not to only stamp the first page.", "False", "Boolean", "Documents")
    iCount += CheckSetting("ImprintXLoc", "X Axis Location of Imprint", "10", "Int32", "Documents")
    iCount += CheckSetting("ImprintYLoc", "Y Axis Location of Imprint", "10", "Int32", "Documents")
    ' The description's example is a related fee of 3.50, charged when a payment goes to a
    ' restitution fee. With the default True, a payment plan built for a case with restitution
    ' also takes in that 3.50 fee.
    iCount += CheckSetting("IncludeRelatedFeesInPaymentPlan", "Setting to indicate to include related fees in the payment plan (3.50 restitution payment fee when payment made to a restitution fee)", "True", "Boolean", "PaymentPlans")
    ' The default holds eleven comma-separated 1s, one per In Court tab by order number. Per the
    ' description, each position switches a tab between visible and hidden, so a 0 in the third
    ' position would hide the third tab.
    iCount += CheckSetting("InCourtTabs", "Sets tabs visible/invisible by orderer number", "1,1,1,1,1,1,1,1,1,1,1", "String", "InCourt")
    iCount += CheckSetting("InCourtTouch", "Use Touch Screen In Court Processing", "False", "Boolean", "InCourt")
    iCount += CheckSetting("IndexTranscriptPages", "Indicates whether the index entries for transcripts on appeals should include the page numbers in the rightmost column", "False", "Boolean", "Appeals")
    ' The value -1 is a sentinel: per the description it turns the calculation off. Any other
    ' value counts days from the Date of Sale; with 30, a sale on the 1st gives a Title Issue Date
    ' on the 31st of a 31-day month.
    iCount += CheckSetting("IssueDateDaysAfterSale", "Indicate the number of days to set the Title Issue Date after the input Date of Sale. If the value is -1, the Issue Date will not be calculated from the Date of Sale.", "-1", "Int32", "Case")
    iCount += CheckSetting("JailServiceProvider", "Service used to lookup Jail information.", "", "String", "Case")

    ' The default follows the layout in the description: four Name = value pairs for path, file
    ' type, delimiter and fee-type switch, then twelve field names in file order. All parts are
    ' separated by pipes. The Delimeter value is the word tab rather than a tab character.
    iCount += CheckSetting("JCSPaymentFile", "Layout is:  Filepath = |FileTypeName = |Delimeter = |FeeTypeEnabled = True/False|PartyID = (PartyID of orginization making the payment)| Fields in the file (in order) separated by a 'pipe'", "FilePath = c:\TestImages\TestJCSFile.txt|FileTypeName = JCS Payment|Delimeter = tab|FeeTypeEnabled = True|Probname|probid|CaseNumber|FeeType0Amount|FeeType1Amount|FeeType1Amount|FeeType1Amount|FeeType1Amount|FeeType1Amount|FeeType4Amount|FeeType3Amount|FeeType2Amount", "String", "Imports.Payments")

    ' Worked example of the rounding in the description: with 5, a live case count of 23 becomes
    ' 25; with 10, it becomes 30. The default 0 leaves 23 as is.
    iCount += CheckSetting("JudgeAssignmentRoundFactor", "Inidicates if real time case counts should be rounded up to the nearest specified value.  Suggested Values:  0  - No Rounding, 5 - Round to nearest 5, 10 - Round to nearest 10", "0", "Int32", "Case.JudgeAssignment")

    iCount += CheckSetting("LabelTextTCATS", "The label replacement value for TCATS style actions", "TCATS", "String", "TCATS.Queries")
    iCount += CheckSetting("LastAutoAgencyRun", "DateTime when agency was automatically chosen when item is sent to collection agency", "", "DateTime", "Case.Collections")
    iCount += CheckSetting("LastPurgeAuditID", "", "", "Int32", "General")
    iCount += CheckSetting("LastStatuteCheckDate", "LAst date that a check for changed statutes was made", "", "DateTime", "Accounting.StatuteChange")
    iCount += CheckSetting("LastUsedAutoAgency", "Party Agency Identifier of the last agency that was automatically picked when an item is sent to collections", "", "Int32", "Case.Collections")
    iCount += CheckSetting("LogERecord", "Indicates if a log of all e-recordings should be written to tblErrorLog for troubleshooting purposes.  Entries will be tracked with ErrorType = ""Information"".", "False", "Boolean", "eRecord")
    iCount += CheckSetting("LogExceptionToService", "Enables logging of errors to FENRIZA", "True", "Boolean", "General")
    ' The login pattern accepts six to fifteen letters or digits and nothing else: "abc123"
    ' matches, "abc12" (five characters) and "abc_123" (underscore) do not. In .NET, $ also
    ' matches just before a final newline, so "abcdef" followed by one newline still matches.
    iCount += CheckSetting("LoginRegEx", "The regular expression for field UserCode.", "^([a-zA-Z0-9]{6,15})$", "String", "Security.Login")
    iCount += CheckSetting("LoginSecurityRequirement", "The friendly message to display login security requirements.", "Login must be from 6-15 characters long and contain only letters or numbers.", "String", "Security.Login")
    iCount += CheckSetting("LowerTribunalTitle", "Controls the title placed before the Lower Tribunal Case Number on an appeal record", "L.T.", "String", "Appeals")

    iCount += CheckSetting("MaintainDocketReferenceNumberDuringConsolidation", "Flag to indicate whether or not to maintain the original docketreferencenumber on a consolidated case's casedockets or to regenrate the docketreferencenumber in the new case.", "False", "Boolean", "Case.General")

    ' Per the description, 0 is a sentinel meaning unlimited, not "allow none". With 5, a sixth
    ' tab or UI item could not be opened until one of the five was closed.
    iCount += CheckSetting("MaximumTabCount", "The maximum number of tabs and UI items that can be open at the same time. A value of 0 is treated as unlimited.", "0", "Int32", "General")
    iCount += CheckSetting("MinimumPartyMatchScore", "Sets the minimum score that the API uses when searching for a matching party", "12", "Int32", "API.PartyMatch")
    ' Per the description, 1 resends the full record with every appeal after the first, and 2
    ' sends only new casedocket items. With 2, a second appeal after ten new dockets carries just
    ' those ten.
    iCount += CheckSetting("MultiAppealIndexType", "Enumeration that describes what casedocket items should be in the record for any appeal after the first.  1 = Send Full record with every appeal, 2 = Send only new items with subsequent appeals.", "1", "Int32", "Appeals")
    iCount += CheckSetting("MultiDocuments", "Allows or disallows the ability to scan multiple documents to the same object.", "False", "Boolean", "Documents")
    iCount += CheckSetting("MultipleActiveProcessFlasher", "When enabled, the active process flasher reflects multiple case process action statuses. When disabled, the flasher reflects the first active process on the case.", "False", "Boolean", "Case")
    iCount += CheckSetting("MuniSystem", "Determines whether Benchmark should act like a municipal system.", "False", "Boolean", "Case")

    iCount += CheckSetting("NameSearchHelp", "Help text for the Name Search on the web application", "Enter Name (Last, First)", "String", "Web")
    iCount += CheckSetting("NewCaseAssignPreviousJudge", "If this setting is true and UseOpenCaseJudge is true on the court type, then new cases are assigned to the judge from the defendant's previous case.", "False", "Boolean", "Case.NewCase")
    iCount += CheckSetting("NewCaseQuickEventEntry", "Controls case event creation workflow during case initiation. When enabled, users may rapidly enter and tab through the case event fields to match to available event blocks. When disabled, users are able to enter applicable details and select appropriate blocks through event calendar controls.", "False", "Boolean", "Case.NewCase")
    iCount += CheckSetting("NewCaseStyle", "Indicator for which new case form to use.  0 = Original, 1 = Simple", "0", "Int32", "General")
    iCount += CheckSetting("NonRecallableBondAmount", "Setting to indicate what a non-recallable bond amount should default to.  This is primarily used for municipal court systems.", "0.00", "Decimal", "Case.Bonds")
    iCount += CheckSetting("NumberSearchesBeforeCaptcha", "The number of searches that can be performed on the web before a captcha is required.", "1", "Integer", "Web")

    iCount += CheckSetting("OBTSNumberSearchHelp", "Help text for the OBTS Number Search on the web application", "Enter the OBTS Number", "String", "Web")
    iCount += CheckSetting("OCRDatabaseConnectionString", "Connection string to OCR database", "", "String", "Web")
    iCount += CheckSetting("OCRDatabaseName", "OCR database location", "", "String", "Web")
    iCount += CheckSetting("OCRXMLPath", "Redaction service ocr xml location", "", "String", "Redaction")
    iCount += CheckSetting("OnBaseImportDate", "The last run date for the OnBase import data.", "", "DateTime", "Imports.CheckReconciliation")
    ' The interval is text in hh:mm:ss form, typed String rather than a time type. "00:00:10"
    ' means ten seconds and "00:01:30" ninety seconds. The default, all zeros, is a zero-length
    ' interval.
    iCount += CheckSetting("OtherUsersInCaseInterval", "The polling interval to check for other active users in a case. Format as hh:mm:ss. Example: 00:00:10 = ten seconds.", "00:00:00", "String", "Case")
    ' Worked example from the description: with 5.00, an overage of 4.99 is kept and booked to the
    ' overage account, while 5.00 or more is refunded. The limit itself therefore falls on the
    ' refund side.
    iCount += CheckSetting("OverageAmount", "The amount under which the county will keep (book to an overage account).  example: if OverageAmount is $5.00, then the county will keep an overage of $4.99 and will refund an overage of $5.00", "5.00", "Decimal", "Financial.Overage")
    iCount += CheckSetting("OverrideEmailToAddress", "Override emails to send to the given address. If empty, emails will send to designated addresses.", "", "String", "Email")

    iCount += CheckSetting("PagesPerAppealsWordDocument", "Controls where (at how many pages) the Appeals files will be broken into separate Word documents.", "1000", "Int32", "Appeals")
    iCount += CheckSetting("Password", "password for the credit card service", "YOUR_PASSWORD", "String", "CreditCard")
    iCount += CheckSetting("PasswordDigitRequired", "Determines whether or not a digit is required in the password.", "True", "Boolean", "Security.Password")
    ' Per the description, 0 turns the check off. With 3, a new password may not repeat any of the
    ' last three passwords used, so a fourth-oldest one can be reused.
    iCount += CheckSetting("PasswordDuplicateControlCount", "Determines if a new password cannot match the last X passwords used. A zero value will disable this setting", "0", "Int32", "Security.Password")
    ' Per the description, 0 turns expiry off. With 90, a password set on the first day of a
    ' 90-day period expires when that period ends.
    iCount += CheckSetting("PasswordExpiredDays", "Determines the number of days it takes for a password to expire. A zero value will disable this setting", "0", "Int32", "Security.Password")
    iCount += CheckSetting("PasswordLetterRequired", "Determines whether or not a letter is required in the password.", "True", "Boolean", "Security.Password")
    iCount += CheckSetting("PasswordMaximumLength", "Determines the maximum number of password characters required", "50", "Int32", "Security.Password")
    iCount += CheckSetting("PasswordMinimumLength", "Determines the minimum number of password characters required", "1", "Int32", "Security.Password")
    ' The pattern uses three lookaheads: total length six to fifteen, at least one digit, and at
    ' least one letter. "pass12" passes. "password" fails for lack of a digit, "123456" for lack
    ' of a letter, and a sixteen-character mix fails on length. These bounds are set inside the
    ' pattern, apart from PasswordMinimumLength and PasswordMaximumLength.
    iCount += CheckSetting("PasswordRegEx", "The regular expression for field Password.", "^(?=.{6,15}$)(?=.*\d)(?=.*[a-zA-Z]).*$", "String", "Security.Password")
    iCount += CheckSetting("PasswordSecurityRequirement", "The friendly message to display password security requirements.", "Password must be from 6-15 characters long and contain at least one number and one alpha character.", "String", "Security.Password")
    iCount += CheckSetting("PasswordSpecialCharacterRequired", "Determines whether or not password requires to have a special character.", "False", "Boolean", "Security.Password")
    ' Worked example of option 1, PRORATA, using the usual proportional meaning: a payment of 30
    ' against fees owing 100 and 50 gives each fee a share in the ratio two to one, 20 and 10.
    ' Option 2 uses fee priority instead, and the default 0 keeps the original method.
    iCount += CheckSetting("PaymentMethod", "Enumeration to denote which payment method should be used when applying money to disbursements in the cashier screen.  Valid Values are 0 = ORIGINAL,1 = PRORATA, 2 = Disburse Across Fees Based On Priority", "0", "Int32", "Cashiering")
    iCount += CheckSetting("PaymentPlan_DefaultMonths", "Default number of months to use in the creation of a new payment plan", "0", "Int32", "PaymentPlans")
    iCount += CheckSetting("PaymentPlan_DefaultPaymentAmount", "Default monthly payment amount to use in the creation of a new payment plan", "0", "Decimal", "PaymentPlans")
    iCount += CheckSetting("PaymentPlanCaseSearchDefaultParty", "Populate case search with current party when adding case to payment plans", "False", "Boolean", "PaymentPlans")
    ' The default ".11" is the interest rate as a decimal value, eleven hundredths. Like the
    ' collection rate above, it is written without a leading zero and typed Decimal, so it is read
    ' with the parsing culture's decimal separator.
    iCount += CheckSetting("PaymentPlanInterestRate", "The decimal value of the interest rate used for payment plans.", ".11", "Decimal", "PaymentPlans")
    ' Worked example: a plan covering two cases, one opened earlier with a balance of 200 and one
    ' later with 50. Option 1 pays the older case first, 2 the newer first, 3 the 50 balance
    ' first, and the default 0 splits each payment across both.
    iCount += CheckSetting("PaymentPlanPaymentOrder", "0 - Default: Split across associated cases, 1 - Pay in order by oldest case to newest case, 2 - Pay in order by newest to oldest case, 3 - Pay in order by lowest balance case to highest balance case", "0", "Int32", "PaymentPlans")
    ' The modifier is YEARS:MONTHS:DAYS in one String. "0:1:15" would start a new plan one month
    ' and fifteen days after today, and the default "0:0:0" starts it today.
    iCount += CheckSetting("PaymentPlanStartDateModifier", "The time to add to the current date to be the default payment plan start date.  The format is YEARS:MONTHS:DAYS where the words would be replaced with integers.  If no adjustment is desired then zeros should be used (0:0:0).", "0:0:0", "String", "PaymentPlans")
    iCount += CheckSetting("PaymentPlanWaiveOrder", "0 - Apply waives to end of payment plan schedule, 1 - Apply waives to upcoming payment plan schedule", "0", "Int32", "PaymentPlans")
    iCount += CheckSetting("PDFRenderingDPI", "Dots per inch for PDF Rendering", "96", "Int32", "Documents")
    ' Worked example: pending transactions for cases totalling 100. With 1, a payment of 120 is
    ' accepted but 80 is not; with 2, only exactly 100 is accepted; the default 0 accepts any
    ' amount.
    iCount += CheckSetting("PendingReceiptPaymentRequirement", "Enumeration denoting what requirements, if any, should be imposed on the payment amount for the posting of a pending transaction. 0 = NO REQUIREMENT; 1 = MUST BE >= AMOUNTS ON CASES; 2 = MUST BE EQUAL TO AMOUNT ON CASES ", "0", "Int32", "Cashiering")
    ' The layout is seven pipe-separated segments, each a label and a value joined by a tilde. The
    ' first segment's value is itself a comma-separated list of line prefixes. Keeping the tilde
    ' and pipe separators intact matters when editing, since they are the only structure in this
    ' String.
    iCount += CheckSetting("PeopleFirstCheckReconcile", "Information regarding the layout of the file", "FirstLine~Date: ,Account: ,Total: |IGNORE~0-1|REFERENCE~1-16|CheckNumber~17-19|IGNORE~36-7|Amount~43-14|Date~56-8", "String", "Imports.CheckReconciliation")
    iCount += CheckSetting("PetitionTabText", "The text to display on the Petitons tab", "", "string", "General")
    iCount += CheckSetting("PopulateProcessActionBondAmountFromCharge", "Determines if the bond amount will auto-populate from the bond amount on the charge for new case process actions.", "true", "Boolean", "Case.Bonds")
    iCount += CheckSetting("PrefixLegalReference", "Used for Anthem (Norrenia) recording system.  If true, the Case Number will be prefixed with ""CASE:""", "True", "Boolean", "eRecord")
    iCount += CheckSetting("PriaVersion", "The version of the PRIA standard to use for recording, if applicable.", "1.2", "String", "eRecord")
    iCount += CheckSetting("PrintBondPostReceipt", "Determines if a receipt is automatically printed when a cash bond is posted.", "true", "Boolean", "Case.Bonds")
    iCount += CheckSetting("PromptCloseCaseOnTransfer", "If true, user is prompted to close a case once it has been transferred; if false, the case remains open.", "True", "Boolean", "Case.Transfer")
    iCount += CheckSetting("PromptComplianceExtensionDate", "If True, user must determine how to calculate the new extended compliance required by field using either today'sdate or old compliance's required date.", "False", "Boolean", "Case.Compliance")

    iCount += CheckSetting("PromptForDeactivateOnSecondAttorney", "Flag to indicate whether or not the user should be prompted to deactivate the first active attorney when adding a second attorney.  If yes, the first attorney will be deactivated and the added attorney will become the primary attorney and also the next attorney add will also be eligible for the prompt.  If no then both attorneys will remain active and all subsequent attorneys will also be active without a prompt. ", "False", "Boolean", "Case.Parties")
    iCount += CheckSetting("PromptForExpectedPageCountOnManualRefNumber", "Flag to indicate whether or not to prompt for the expected page count on manually assigned reference numbers for casedockets.", "False", "Boolean", "General")
    iCount += CheckSetting("PromptForReceiptOnPendingTrans", "Indicates whether or not to prompt to print a receipt on a pending transaction", "False", "Boolean", "Cashiering")
    iCount += CheckSetting("PromptForScanPagesDockets", "Prompt user for pages to scan in the dockets tab.", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("PromptForScanPagesDocketsDefaultCount", "The default number of pages in the prompt for scan pages.", "0", "Int32", "CaseDockets")
    ' The default lists 38 casecharge field names. The first 29, from CaseChargeRecommendationID
    ' to MandateDate, are exactly the list that SentenceTemplateExcludeFields uses further down,
    ' in the same order. The last nine, CourtActionTaken to CourtStatuteDescription, appear only
    ' here.
    iCount += CheckSetting("ProsecutorRecommendationExcludeFields", "The case charge fields that do not get updated when a prosecutor recommendation is applied.", "CaseChargeRecommendationID,CaseChargeID,CourtStatuteID,Active,RecommendationDate,RecommendedByID,CreateByUserID,CreateDate,ModifyByUserID,ModifyDate,ProsecutorFileDate,ProsecutorFinalDecisionDate,ProsecutorDefermentDate,CourtDecisionDate,CourtFinalPleaEnteredDate,ReopenDate,ReopenedChargeClosedDate,ProbationStartDate,ConfinementStartDate,DLSuspensionStartDate,DLSuspensionEndDate,DLModifySuspensionStartDate,DLModifySuspensionEndDate,AppealDate,SentenceImposedDate,SentenceEffectiveDate,ImpoundmentNoticeDate,VerdictDate,MandateDate,CourtActionTaken,CourtChargeStatus,CourtChargeDegree,CourtChargeLevel,CourtCostAmount,CourtFinalPlea,CourtGeneralOffenseCharacter,CourtOffenseActivity,CourtStatuteDescription", "String", "Case.Charges")
    iCount += CheckSetting("PSIDocumentMode", "When enabled, PSI records are associated to specific documents. When disabled, PSI records are associated to a folder of items.", "False", "Boolean", "Case.Probation")
    iCount += CheckSetting("PullLawFirmFromForeclosureAttorney", "Flag to indicate whether a check's law firm should be pulled from the foreclosure attorney on the case or from the check recipient.", "False", "Boolean", "Accounting.Checks")
    ' Per the description, this is a substring test, not a path-equality test. Any image path
    ' containing one of the listed entries opens read-only, so an entry that is a parent share
    ' also covers every folder beneath it.
    iCount += CheckSetting("ReadOnlyImagePath", "CSV list of Images Paths to only load in read only mode (Mainly used for image testing to prevent accidental alteration of official documents) any image path that contains this string  will be forced to be opened in read only mode.", "\\archive.example\ovation_images", "String", "Documents")
    iCount += CheckSetting("RecordingSystem", "Vendor product name of the recording application", "OnCore", "String", "eRecord")
    iCount += CheckSetting("RecordingUNC", "Recordings Share", "", "String", "Recording")
    iCount += CheckSetting("Registration_Body_Activated", "Body for Attorney registration acceptance email.", "{{ProperName}},<br>     Your registration request has been approved!  Your login is your email address and your password is as you prescribed.", "String", "Email.Registration")
    iCount += CheckSetting("Registration_Body_Rejected", "Body for Attorney registration rejection email.", "{{ProperName}},<br>     Unfortunately, we cannot authorize your request.", "String", "Email.Registration")
    iCount += CheckSetting("Registration_Subject_Activated", "Subject for Attorney registration acceptance email.", "", "String", "Email.Registration")
    iCount += CheckSetting("Registration_Subject_Rejected", "Subject for Attorney registration rejection email.", "", "String", "Email.Registration")
    iCount += CheckSetting("RejectedBookingCourtTypeCode", "The court type code to apply to rejected booking case  files.", "", "String", "API.Booking")
    ' The value is one of 1, 2 or 3 but is typed String, not Int32, so the default "2" is passed
    ' and kept as text.
    iCount += CheckSetting("ReopenDateMethod", "There are three valid settings 1,2 and 3. Please see documentation for the differences.", "2", "String", "Case")
    iCount += CheckSetting("RequireOverride", "Require Overrides to perform selected functions", "True", "Boolean", "Workflow.Overrides")
    iCount += CheckSetting("RequireOverrideForModifyCheck", "Require an override before allowing a check to be modified", "False", "Boolean", "Accounting.Checks")
    iCount += CheckSetting("RequireOverrideForModifyTransaction", "Require an override before allowing a transaction to be modified", "True", "Boolean", "Financial.Transaction")
    iCount += CheckSetting("RequireOverrideForOBTSNumber", "Require Supervisor Override to change OBTS number on charge", "False", "Boolean", "Charges")
    iCount += CheckSetting("RequireSpecialEventCourtRoom", "Determines whether or not court room is a required field when adding a special event", "True", "Boolean", "Case.EventTypes")
    iCount += CheckSetting("RequireTimeInPartyDispositionClaimDate", "Flag to indicate whether or not to require time in the PartyDispositin ClaimDate field.", "False", "Boolean", "Case.Parties")
    iCount += CheckSetting("RetainReceivedImageFormat", "Control whether images are retained in their received format or converted to black and white.", "False", "Boolean", "Documents")

    iCount += CheckSetting("SAOCaseNumberSearchHelp", "Help text for the SAO Case Number search on the web application", "Enter the SAO Number", "String", "No Longer Used")
    iCount += CheckSetting("SaveBakFiles", "A flag for saving backup image files when retrieving eRecord items.", "False", "Boolean", "eRecord")
    iCount += CheckSetting("SaveCourtSealDocketNotes", "Indicate whether to save Courts20 seal rule case notes for dockets when returning from CSI redaction.", "False", "Boolean", "Redaction")
    ' Only two values are described: "Today" and "OffenseDate". With OffenseDate, a citation for
    ' an offense ten days ago gets a school election due date counted from ten days ago instead of
    ' from today.
    iCount += CheckSetting("SchoolElectDueDateBasedOn", "Indicates what the school election due date should be based on.  Current accepted values are ""Today"" or ""OffenseDate"".", "Today", "String", "Case")
    ' Worked example: with 18, a base fine of 200 gives a school election fee of 36. With the
    ' default 0, the percentage is taken from SchoolFineDiscount on the Statute admin table. Per
    ' the description, a positive value here is also the amount reversed when school is not
    ' completed.
    iCount += CheckSetting("SchoolElectionFeePercent", "Determines the percent of the base fine that calculates the amount of the school election fee.  If the percent is 0, the percent specified in the SchoolFineDiscount field on the Statute admin table will be used.  When a defendant fails to complete school, if this percent is greater than 0 then the fine reduction will be reversed by this amount.", "0", "Decimal", "Case.Fees")
    iCount += CheckSetting("SealCaseDocketFromRedaction", "Indicate whether to seal the related case docket when returning data from CSI redaction.", "False", "Boolean", "Redaction")
    iCount += CheckSetting("SealCaseFromRedaction", "Indicate whether to seal the related case when returning data from CSI redaction.", "False", "Boolean", "Redaction")
    iCount += CheckSetting("SelectChargesOnCaseReopen", "Flag to indicate whether or not charges should be selected upon a case reopen.", "False", "Boolean", "Case")
    iCount += CheckSetting("SendD6Clearance", "Indicate if D6 Clearances should be sent to TCATS", "False", "Boolean", "Exports")
    iCount += CheckSetting("SendFOSClearance", "Indicate if FOS Clearances should be sent to TCATS", "False", "Boolean", "Exports")
    ' Worked example: for a case with 300 assessed outstanding, 1 sets the Sent to Collections
    ' Amount to exactly that 300, while the default 0 calculates the amount the usual way.
    iCount += CheckSetting("SendToCollectionsAmountCalculation", "If 0, calculate the Send to Collections Amount as normal.  If 1 then set the Sent to Collections Amount to the total assessed amount outstanding.", "0", "Int32", "Case.Collections")
    ' The 29 field names here repeat, in order, the first 29 names of
    ' ProsecutorRecommendationExcludeFields above. Editing one list does not change the other, so
    ' a field meant to be skipped by both paths has to be added to each.
    iCount += CheckSetting("SentenceTemplateExcludeFields", "The case charge fields that do not get updated when a sentence template is applied.", "CaseChargeRecommendationID,CaseChargeID,CourtStatuteID,Active,RecommendationDate,RecommendedByID,CreateByUserID,CreateDate,ModifyByUserID,ModifyDate,ProsecutorFileDate,ProsecutorFinalDecisionDate,ProsecutorDefermentDate,CourtDecisionDate,CourtFinalPleaEnteredDate,ReopenDate,ReopenedChargeClosedDate,ProbationStartDate,ConfinementStartDate,DLSuspensionStartDate,DLSuspensionEndDate,DLModifySuspensionStartDate,DLModifySuspensionEndDate,AppealDate,SentenceImposedDate,SentenceEffectiveDate,ImpoundmentNoticeDate,VerdictDate,MandateDate", "String", "Case.Charges")
    iCount += CheckSetting("SetRedactStatusOnManualRedaction", "Flag to indicate whether or not to set the redactstatus of the document and casedocket to 2 after a manual redaction occurs.", "False", "Boolean", "Documents")
    iCount += CheckSetting("ShowAdmittedInCaseEvidence", "Flag to indicate whether or not to display the Admitted Field in the case evidences control.", "False", "Boolean", "Evidence.AdmittedFlag")
    iCount += CheckSetting("ShowAllParentProbationCaseCompliances", "Show all compliances from the parent probation case in the probation tab.", "False", "Boolean", "Case.Probation")
    iCount += CheckSetting("ShowBatchScanningExtraDocketCodeColumn", "Show/hide additional fields and functionality added to the Batch Scanning tab and grid.", "False", "Boolean", "Scanning.Batch")
    iCount += CheckSetting("ShowCasePaymentPlanStatusInfo", "Shows or hides payment plan status and create date on the ""Please select a payment plan"" dialog.", "False", "Boolean", "Case.PaymentPlan")
    iCount += CheckSetting("ShowChargeDescriptionInNewCase", "Shows the description following the code or statute number", "False", "Boolean", "Case.NewCase")
    iCount += CheckSetting("ShowCreatedInCaseDockets", "Show the Created Column in the Case Docket Grid", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("ShowCustodyColumn", "Show custody column in court docket grid.", "false", "Boolean", "Web.CourtDocket")
    iCount += CheckSetting("ShowDLFieldsAtTopofCitationEntry", "determines whether to show dl fields at top or bottom of citation entry", "False", "Boolean", "General")
    ' Worked example: with non-closed reopens made in March and June, "E" shows March on the
    ' general screen and the default "L" shows June. Only these two single-letter values are
    ' described.
    iCount += CheckSetting("ShowEarliestOrLatestCaseReopen", "E= earliest,L = latest If E is chosen, the earliest (oldest) non-closed reopen will be chosen to display on the general screen.  If L is chosen, the latest (youngest) non-closed reopen will be chosen to display on the general screen", "L", "String", "Case")

    iCount += CheckSetting("ShowGeneralNotes", "Determines if the General Notes option is available in the case detail. ", "False", "Boolean", "Case")

    iCount += CheckSetting("ShowMotionEventTypeColumn", "Show Motion Event Type column in Court Docket Cases", "false", "Boolean", "Web.CourtDocket")
    iCount += CheckSetting("ShowOnlyOfficersForSelectedAgency", "Determines whether or not to show only officers tied to a specific agency ", "False", "Boolean", "Case.Citation")
    iCount += CheckSetting("ShowPartyInmateID", "Display inmate id in party tab.", "False", "Boolean", "Case.Parties")
    iCount += CheckSetting("ShowPIAOption", "Show the PIA Option in the New case creation wizard", "True", "Boolean", "Case.Search")
    iCount += CheckSetting("ShowPlaintiffColumn", "Show Plaintiff column in Court Docket Cases", "false", "Boolean", "Web.CourtDocket")
    iCount += CheckSetting("ShowRelatedCasesForBonds", "Show Related Cases for Case Bonds instead of Related Case Bonds", "False", "Boolean", "Case.Bonds")
    iCount += CheckSetting("ShowSendToOnCaseDockets", "Show the send to judge menu on the case docket grid tools menu", "False", "Boolean", "CaseDockets")

    iCount += CheckSetting("ShowStartDateColumn", "Show start date column in court docket grid.", "false", "Boolean", "Web.CourtDocket")
    iCount += CheckSetting("ShowStatuteColumn", "Show statute column in court docket grid.", "false", "Boolean", "Web.CourtDocket")
    ' The enumeration in the description runs from 0 to 10. The default 1 justifies and zooms the
    ' signature toward the upper-left corner. Values 6 through 9 carry identical wording in the
    ' description.
    iCount += CheckSetting("SignaturePadJustifyMode", "Determines what the signature pad justify mode: 0 - Normal, no justification; 1 - Justify and zoom signature (upper-left corner); 2 - Justify and zoom signature (upper-right corner); 3 - Justify and zoom signature (lower-right corner); 4 - Justify and zoom signature (lower-left corner); 5 - Justify and zoom signature (center of control); 6 - Justify upper left scale; 7 - Justify upper left scale; 8 - Justify upper left scale; 9 - Justify upper left scale; 10 - Scale without justify of signature.", "1", "Int32", "SignaturePad")
    ' Per the description, with the default false every auto-email relays from SmtpFromAddress
    ' (default "DoNotReply"), and with true each email type's own FromEmail is used. SmtpPort just
    ' below is typed String, so a port such as 587 is stored as text.
    iCount += CheckSetting("SmtpAllowCustomEmailFrom", "Indicates if auto-emails can relay using custom FromEmail in EmailTypes. If this is false, emails will relay with the setting SmtpFromAddress. If this is true, emails will relay with the custom FromEmail specified in the email type.", "false", "Boolean", "Email.SMTP")
    iCount += CheckSetting("SmtpDomain", "SMTP domain", "", "String", "Email.SMTP")
    iCount += CheckSetting("SmtpEnableSsl", "Control whether to enable SSL when sending emails with the configured SMTP settings", "false", "Boolean", "Email.SMTP")
    iCount += CheckSetting("SmtpFromAddress", "From address to use when sending emails via SMTP", "DoNotReply", "String", "Email.SMTP")
    iCount += CheckSetting("SmtpHost", "SMTP host address", "", "String", "Email.SMTP")
    iCount += CheckSetting("SmtpPassword", "Password to use when sending emails via SMTP", "", "String", "Email.SMTP")
    iCount += CheckSetting("SmtpPort", "SMTP port number", "", "String", "Email.SMTP")
    iCount += CheckSetting("SmtpUser", "Username to use when sending emails via SMTP", "", "String", "Email.SMTP")
    iCount += CheckSetting("SpellCheckingUseDialog", "Flag to indicate whether or not to use a dialog when correcting spelling issues.", "False", "Boolean", "CaseDockets")
    iCount += CheckSetting("StampCertificationFontName", "font name for stamp text ", "Times New Roman", "String", "CertificationStamp")
    ' The description's equivalence of 16 pixels to about font size 12 matches the usual ratio of
    ' 96 pixels per inch to 72 points per inch: 16 × 72 ÷ 96 = 12.
    iCount += CheckSetting("StampCertificationFontSize", "Font size (in pixels) for StampCertification text.  16 pixels is approx font 12", "16", "Int32", "CertificationStamp")
    iCount += CheckSetting("StampCertificationHeight", "height in inches for the certification stamp", ".5", "Decimal", "CertificationStamp")
    iCount += CheckSetting("StampCertificationOnErecordDocuments", "Flag to indicate whether or not to stamp a certification on ereceord documents", "False", "Boolean", "CertificationStamp")
    iCount += CheckSetting("StampCertificationPartyID", "the PartyID from tblParty of the record that contains the image of the stamp in the party images", "0", "Int32", "CertificationStamp")
    ' The certification text marks expressions with double braces. When rendered, the two
    ' expressions become a display name and a long date string, so the stamped line grows with
    ' both. StampCertificationWhiteSpaceBreadth below reserves half an inch for it.
    iCount += CheckSetting("StampCertificationText", "Text to appear after the stamp.  Supports FENRIZAFlee code.", "Certified by {{G.CurrentUser.DisplayName}} on {{DateTime.Now.ToLongDateString}}", "String", "CertificationStamp")
    iCount += CheckSetting("StampCertificationTextColor", "Color of text for stamp", "Black", "String", "CertificationStamp")
    iCount += CheckSetting("StampCertificationWhiteSpaceBreadth", "height in inches of the amount of whitespace that should be added to accomodate the certification stamp.", ".5", "Decimal", "CertificationStamp")
    iCount += CheckSetting("StampCertificationXLoc", "The x value of the point at which to place the stamp", "150", "Int32", "CertificationStamp")
    iCount += CheckSetting("StampCertificationYLoc", "The y value of the point at which to place the stamp", "0", "Int32", "CertificationStamp")
    iCount += CheckSetting("StampWordDocuments", "Flag to indicate whether or not to convert word docs to tif in order to stamp with normal county stamps.", "False", "Boolean", "Documents")
    iCount += CheckSetting("StoreDocumentsAsPdfA", "Controls document image storage type. True for PDF/A, False for Tif.", "False", "Boolean", "Documents")
    ' This Boolean row defaults to the digit "0" rather than "False". Reading it with CBool gives
    ' False, while Boolean.Parse on the same text throws FormatException.
    iCount += CheckSetting("StoreImagesInDB", "True to store images in the database.  False if not.", "0", "Boolean", "Documents")
    iCount += CheckSetting("SuppressCollectionFeeOnManualSendToCollections", "If True, the collection fee will not be added when a user is manually sending a case to collections. If False, the collection fee will be added when a user is manually sending a case to collections.", "False", "Boolean", "Case.Collections")
    iCount += CheckSetting("SuppressOtherPartiesFromCase", "flag to indicate whether or not to suppress ""OTHER"" parties from being added to the eFile case", "false", "Boolean", "Efiling")
    iCount += CheckSetting("SwitchMarriageApplicantSections", "If True, the applicant sections included in the marriage tab will be switched. If False, the sections will remain in their default order.", "False", "Boolean", "Case.Marriage")
    iCount += CheckSetting("TagServiceProvider", "Service used to lookup party information by Tag Number.", "", "String", "Case.Parties")
    ' The county code "00" is typed String, which keeps both zeros; as a number it would collapse
    ' to 0.
    iCount += CheckSetting("TCATSCountyCode", "TCATS Query setting used to designate the TCATS County Code", "00", "String", "TCATS.Queries")
    ' The value is typed "Integer" and accepts only 1 or 2. With the default 1, the court type in
    ' field 25 of the disposition files follows the disposition judge's type; with 2 it follows
    ' the court type's court designator.
    iCount += CheckSetting("TCATSCourtType", "TCATS Query setting used to determine how to report the court type on the disposition files (field 25).  Accepted Values:  1=Court Type will be sent based on Disposition Judge Type.  2=Court Type will be sent based on court designator of court type.", "1", "Integer", "TCATS.Queries")
    ' These four rows supply a complete fallback address for TCATS output when a party has no
    ' valid address. The ZIP code "00000" is typed String, so it stays five characters long.
    iCount += CheckSetting("TCATSDefaultAddress", "TCATS Query setting, when Party has no valid address use this for Address field", "123 ANYWHERE STREET", "String", "TCATS.Queries")
    iCount += CheckSetting("TCATSDefaultCity", "TCATS Query setting, when Party has no valid address use this for City field", "ANYTOWN", "String", "TCATS.Queries")
    iCount += CheckSetting("TCATSDefaultState", "TCATS Query setting, when Party has no valid address use this for State field", "FL", "String", "TCATS.Queries")
    iCount += CheckSetting("TCATSDefaultZip", "TCATS Query setting, when Party has no valid address use this for Zip field", "00000", "String", "TCATS.Queries")
    iCount += CheckSetting("TCATSEliminateRevokedProbation", "TCATS Query setting, when county does not report Probation Revoked cases in TCATS Dispo Files", "False", "String", "TCATS.Queries")
    iCount += CheckSetting("TCATSReportCheckDigit", "TCATS Query setting used to determine if the county reports the CheckDigit field", "True", "Boolean", "TCATS.Queries")
    iCount += CheckSetting("TCATSReportFirstNonDisposedCount", "TCATS Query setting, when county reports First Non Disposed charge", "False", "String", "TCATS.Queries")
    iCount += CheckSetting("TCATSReportJurisdictionAsCity", "TCATS Query setting used to determine what field county uses to report ViolationCityName field", "False", "Boolean", "TCATS.Queries")

    iCount += CheckSetting("UpdateCaseOpenDateOnNewCaseAcceptance", "Indicates if the case open date should be updated to the current date when accepting a pending case.", "False", "Boolean", "Case")
    iCount += CheckSetting("UpdateCustodyLocationOnAllDefendantCases", "Indicates if the custody location should be updated on all cases with the same defendant PartyID when the Custody Location is changed from within a case.", "False", "Boolean", "Case")
    iCount += CheckSetting("UpdateDocketDateForFinalizedDocs", "Enable or disable updating the docket date to the finalize date.", "False", "Boolean", "Documents")
    iCount += CheckSetting("UpdateDocketDateOnNewCaseAcceptance", "Indicates if the docket date should be updated to the current date when accepting a pending case.", "False", "Boolean", "Case")
    iCount += CheckSetting("UpdateOtherCasePartyAddresses", "Indicates if the selection of an address as the case party address will update other cases the user has rights to.  If True, then when a party address is made the case party address, all other cases the user has rights to will use the selected address as the case party address.  If False then the case party address will only apply to the current case.", "True", "Boolean", "Case.Parties")
    iCount += CheckSetting("UpperCaseMarriageLicenseFields", "Indicates if values entered on marriage license applications should be upper cased.", "False", "Boolean", "Case.Marriage")

    iCount += CheckSetting("UseArabicNumbersForVolumes", "Flag to indicate to use Arabic numbers on volumes instead of Roman numerals", "False", "Boolean", "Appeals")
    iCount += CheckSetting("UseAttorneyCodeInNewCase", "Controls attorney lookup behavior when creating a new case. When enabled, typing an attorney party code into the ""Attorney"" column of a case party grid item will automatically look the attorney party up by the entered code. When disabled, typing into the field will initiate a party search with the typed text in the ""Last or Business Name"" search field.", "True", "Boolean", "Case.NewCase")
    iCount += CheckSetting("UseBenchmarkEmail", "Controls whether the application uses Benchmark's own email client screen when sending emails.", "False", "Boolean", "E-Mail")
    iCount += CheckSetting("UseCourtTypeStatutes", "Determines if statutes available by court type are determined by CourtTypeStatutes.", "false", "Boolean", "Case.Charges")
    iCount += CheckSetting("UseDocketTextAsAttachmentName", "Indicates if the docket text should be used as the file name when adding a docket as an email attachment", "False", "Boolean", "E-Mail")
    iCount += CheckSetting("UseEmbeddedDocumentLinkWithinEmailBody", "Use embedded link with email body instead of attaching documents directly", "False", "Boolean", "E-Mail")
    iCount += CheckSetting("UseFACCSubmissionDate", "Control whether new case filings use the current date or the portal submission date for the case open date when accepted.", "false", "Boolean", "Efiling")
    iCount += CheckSetting("UseFieldDefaultSendToTCATS", "Control whether TCATS flags are updated using tblFieldDefault.SendToTCATS configuration", "False", "Boolean", "TCATS.Queries")
    iCount += CheckSetting("UseImageWebService", "Use internal web service to get image for docket", "False", "Boolean", "CaseDockets")

    iCount += CheckSetting("UseLDAP", "Determine whether or not to use LDAP authentication", "False", "Boolean", "Security.LDAP")
    iCount += CheckSetting("UseOutlookEMail", "Indicates if application should use Outlook Interop to e-mail, or MAPI.  If True, then application will use Outlook Interop, if False then will use MAPI to send e-mail.", "False", "Boolean", "E-Mail")
    iCount += CheckSetting("UseParentCaseStyle", "Flag to indicate whether or not to use the CaseStyle of the case where CaseID = ChildCaseID from tblRelatedCase where ParentCaseID = target CaseID and Relationship = 'PARENT CASE'", "False", "Boolean", "General")
    iCount += CheckSetting("UsePaymentPlans", "Boolean describing whether or not a county will use payment plans.", "True", "Boolean", "PaymentPlans")
    iCount += CheckSetting("UseRedactedImages", "Flag to indicate that Redacted images should be sent with the appeal rather than Original images.", "False", "Boolean", "Appeals")
    iCount += CheckSetting("Username", "username for the credit card service", "YOUR_USERNAME", "String", "CreditCard")
    iCount += CheckSetting("UseWindowsPrinterDialog", "Indicates if the standard windows printer dialog should be used when printing docket images, or if the custom Benchmark printer dialog should be used", "True", "Boolean", "CaseDockets")

    iCount += CheckSetting("ViewOnRequestNoEmailMessage", "Message displayed at the bottom of the email input pop up.", "If you do not provide an email address, please check back in 3 business days.", "String", "Web")
    iCount += CheckSetting("VisibleERecord", "Determine whether or not to display the erecord window when recording from a list action", "True", "Boolean", "eRecord")
    iCount += CheckSetting("VORBody", "Email body for a VOR notification", "", "String", "Email.VOR")
    iCount += CheckSetting("VORSubject", "Subject for a VOR notification", "Requested Documents", "String", "Email.VOR")

    iCount += CheckSetting("WarrantManualSaveControl", "Control whether the UI item for editing warrants automatically saves or if it requires a manual save process.", "false", "Boolean", "API.Warrants")
    ' The warrant number stamp uses double braces, {{WarrantNumber}}, while
    ' WarrantStatusStampFormat a few rows down uses single braces such as {ModifyDate}. A format
    ' copied from one row to the other keeps the wrong brace style for its new row.
    iCount += CheckSetting("WarrantNumberStampFormat", "The format of the warrant number stamp.", "Warrant # {{WarrantNumber}}", "String", "API.Warrants")
    iCount += CheckSetting("WarrantNumberStampXLoc", "The X-coordinate for the warrant number stamp.", "28", "Int32", "API.Warrants")
    iCount += CheckSetting("WarrantNumberStampYLoc", "The Y-coordinate for the warrant number stamp.", "28", "Int32", "API.Warrants")
    iCount += CheckSetting("WarrantStatusStampFont", "The font to be used when applying applicable a diagonal status stamp to warrant documents.", "Times New Roman", "String", "API.Warrants")
    ' The status stamp is diagonal, and at 72 it is much larger than the 30 used for the filing
    ' imprints. Its font comes from WarrantStatusStampFont, and per WarrantStatusToStamp only the
    ' listed status codes are stamped.
    iCount += CheckSetting("WarrantStatusStampFontSize", "The font size to use for a diagonal warrant status stamp.", "72", "Int32", "API.Warrants")
    iCount += CheckSetting("WarrantStatusStampFormat", "The format of the diagonal warrant status stamp text.", "{ExecuteStatusDescription} by {ModifyUserDisplayName} - Date: {ModifyDate}", "String", "API.Warrants")
    iCount += CheckSetting("WarrantStatusToStamp", "A comma-delimited list of warrant status codes that should be diagonally stamped on warrant documents.", "", "String", "API.Warrants")
    iCount += CheckSetting("WarrantStatusToSuppressVendorFlag", "The status, or comma-separated list of statuses, that should not trigger the VendorReceived flag to reset.", "", "String", "API.Warrants")
    iCount += CheckSetting("WarrantUserCertifyStampFormat", "The format for the user certification stamp paired with status stampings.", "", "String", "API.Warrants")
    iCount += CheckSetting("WebAddSignatureWatermark", "Add a watermark to signatures on the web", "False", "Boolean", "Web")
    iCount += CheckSetting("WebCaseEmailAttachDocuments", "Attach case email documents instead of sending a link.", "false", "Boolean", "Web")
    ' The limit is in MB and covers the combined size of all attachments, not each file. With the
    ' default 5, three files of 2 MB each (6 MB in total) exceed it even though each one is under
    ' the limit.
    iCount += CheckSetting("WebCaseEmailAttachDocumentsSizeLimit", "Attach case email documents combined size limit, in MB.", "5", "Integer", "Web")
    iCount += CheckSetting("WebEfileConvinienceFee", "Web efiling convinience fee percentage", "0", "Decimal", "Web.eFile")
    iCount += CheckSetting("WebEFileEscrowMinimumThreshold", "Minimum amount that is required to start a new efile on the web", "", "String", "Web.EFile")
    iCount += CheckSetting("WebEFileEscrowMinimumThresholdMessage", "Message to show when minimum is not met when creating a new efile", "", "String", "Web.EFile")
    iCount += CheckSetting("WebEMailBodyDefault", "The default body (message) of emails sent from Benchmark Web.", "", "String", "Web")
    iCount += CheckSetting("WebEMailFooterDefault", "The default footer of emails sent from Benchmark Web.", "", "String", "Web")
    iCount += CheckSetting("WebEMailSubjectDefault", "The default subject of emails sent from Benchmark Web.", "SERVICE OF COURT DOCUMENT – {{CaseNumber}}, {{CaseStyle}}", "String", "Web")
    iCount += CheckSetting("WebEventChangeEmailCC", "Comma-delimited list of emails to cc court event notifications to.  This is for web scheduled or modified events only.", "", "String", "Web")
    iCount += CheckSetting("WebHistoryTabText", "History tab text on Web Case Details screen", "History", "String", "Web")
    iCount += CheckSetting("WebPaymentOnline", "To use credit card provider to submit web payments", "False", "Boolean", "Web.Payment")
    iCount += CheckSetting("WebPaymentOnlinePartyId", "Party ID to use for web payments", "0", "Int32", "Web.Payment")
    iCount += CheckSetting("WebPaymentURL", "selroVio Web Site for payment.", "", "String", "Web.Urls")
    iCount += CheckSetting("WebPublicIPs", "Ips for CourtCaseWeb to consider as valid, form of IP/CIDR, IP, IP Netmask, or IP-IP separated by commas.  IPs in this range will be allowed to see images marked as hidefromweb even for non logged-in users.", "", "String", "Web.Security")
    iCount += CheckSetting("WebPublicMessage", "Message for the public on the web", "", "String", "Web")
    iCount += CheckSetting("WebSearchGrouping", "Web turn on Search Court Type, Case Type, Division Groupings, roles will need the WebSearchGrouping right", "False", "Boolean", "Web")
    iCount += CheckSetting("WebUseImageWebService", "Use internal web service to get image for docket", "1", "Boolean", "Dockets")
    iCount += CheckSetting("WebUseSearchCaptcha", "Use captcha for anonymous users on the web", "False", "Boolean", "Web.Search")

    iCount += CheckSetting("WLAllowEditingApplicationDataBeforeSubmission", "Allow for editing of weapons license application data before submitting to the web service", "", "Boolean", "WeaponsLicense")
    iCount += CheckSetting("WLCountyCode", "County code used when submitting weapons license applications", "", "String", "WeaponsLicense")
    iCount += CheckSetting("WLCourtTypes", "Comma-delimited list of court types used for weapons license applications.", "", "String", "WeaponsLicense")
    ' The description names WLEnableAutoLicenseNumberRetrievalForCourtTypes as a condition, so
    ' this case-type list only narrows court types already switched on by that row. A case type
    ' listed here does nothing for a court type the other row does not include.
    iCount += CheckSetting("WLDisableAutoLicenseNumberRetrievalForCaseTypes", "Comma-delimited list of case types to disable automatic weapons license retrieval for. Only affects case types for court types configured in setting WLEnableAutoLicenseNumberRetrievalForCourtTypes.", "", "String", "WeaponsLicense")
    iCount += CheckSetting("WLEnableAutoLicenseNumberRetrievalForCourtTypes", "Comma-delimited list of court types to automatically retrieve weapons license numbers for upon case finalization.", "", "String", "WeaponsLicense")
    iCount += CheckSetting("WLGISEndpoint", "Endpoint to use for address location verification with ArcGIS. This endpoint should include findAddressCandidates", "", "String", "WeaponsLicense")
    ' Per the description, height and width must not exceed the webcam's default resolution. For a
    ' 1280 by 720 camera, a 600 by 480 frame is within range and a 1000 by 800 frame is not.
    iCount += CheckSetting("WLPhotoFrameHeight", "Image frame size height in pixels to use when taking new weapons license photos. Leave blank to use the height of the default resolution of the webcam. Frame height cannot be greater than the default resolution height.", "", "Int32", "WeaponsLicense")
    iCount += CheckSetting("WLPhotoFrameWidth", "Image frame size width in pixels to use when taking new weapons license photos. Leave blank to use the width of the default resolution of the webcam. Frame width cannot be greater than the default resolution width.", "", "Int32", "WeaponsLicense")
    iCount += CheckSetting("WLServiceEndpoint", "Endpoint to submit weapons license applications to", "", "String", "WeaponsLicense")
    iCount += CheckSetting("WLServicePassword", "Password to use when making weapons license web service requests", "", "String", "WeaponsLicense")
    iCount += CheckSetting("WLServiceUsername", "Username to use when making weapons license web service requests", "", "String", "WeaponsLicense")
    iCount += CheckSetting("WLServiceUseTrainingMode", "Controls whether or not to use the web service Training Mode. When true, retrieved data will bogus data and successful print requests will not cause a card to be printed.", "", "Boolean", "WeaponsLicense")
    ' The term is in months and typed Int32; 84, for instance, gives a seven-year license.
    iCount += CheckSetting("WLTermDuration", "Term duration in months that new licenses last before expiring", "", "Int32", "WeaponsLicense")
    ' The description is joined at run time with ChrW(&HA0), the Unicode no-break space, between
    ' its two sentences. An ordinal comparison against the same text written with an ordinary
    ' space does not match.
    iCount += CheckSetting("WLUseGISAddressVerification", "When true, submitting weapons license applications will verify the applicant's address is in the county using ArcGIS. When false, addresses will not be verified." & ChrW(&HA0) & "Applications can still be submitted even if no county address is found", "", "Boolean", "WeaponsLicense")

    iCount += CheckSetting("WriteRedactLogEntry", "Set whether the redaction service writes to the log", "True", "Boolean", "Redaction")
    iCount += CheckSetting("WriteWebLogEntry", "Indicates if logging should be turned on for the web.", "True", "Boolean", "Web")

    ' The returned value is the sum of the results of every CheckSetting call above, including the
    ' two built XML rows. It is computed fresh on each call, since iCount is a local variable.
    Return iCount
  End Function

#End Region

End Class
