Imports System.Text
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.Business
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.Court.WebInterfaces
Imports FENRIZA.Court.SharedRemotingDTOs
Imports FENRIZA.Court.CourtFunctions
Imports FENRIZA.Court.CourtFunctions.Helpers

Partial Public MustInherit Class cBaseSettings
    Inherits FENRIZABaseClassCollection(Of cSetting)

    ''' <summary>
    ''' The first SettingsItem argument is the default value as text, and it has to convert to
    ''' the property's type through the same conversion the getter uses. The second argument is
    ''' the description. The ComponentModel Description and Category attributes repeat that text
    ''' for property grids, so a wording change belongs in both places.
    ''' </summary>
    <SettingsItem("False", "Control whether images are retained in their received format or converted to black and white.")> _
    <System.ComponentModel.Description("Control whether images are retained in their received format or converted to black and white.")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property RetainReceivedImageFormat() As Boolean
        Get
            ' Hashtable.Item returns Object, which is why CInt comes before indexing.
            ' SettingValue is converted to Boolean on every read and nothing is cached, so a
            ' change made through the setter or directly on the cSetting shows up on the next
            ' read.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("RetainReceivedImageFormat"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Every setting is kept as text whatever the property type, so each setter
            ' converts its value to a string before storing it. The write only changes the
            ' cSetting held in this collection; nothing in this property saves it to the
            ' settings table.
            Me.Item(CInt(htSettingsKeys.Item("RetainReceivedImageFormat"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The Category reads "No Longer Used", but the property is still keyed, read and written the
    ''' same way as every other setting here; the category only changes where a property grid lists
    ''' it.
    ''' </summary>
    <SettingsItem("Enter the SAO Number", "Help text for the SAO Case Number search on the web application")> _
    <System.ComponentModel.Description("Help text for the SAO Case Number search on the web application")> _
    <System.ComponentModel.Category("No Longer Used")> _
    Public Overridable Property SAOCaseNumberSearchHelp() As String
        Get
            ' String settings need no type conversion, so the getter runs SettingValue through the
            ' same StringUtils.GetString call the setter uses instead of an ElvaRo.Conversion
            ' helper.
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("SAOCaseNumberSearchHelp"))).SettingValue, "")
        End Get
        Set(ByVal value As String)
            ' The key text must match the getter's key exactly; if the two strings differed, this
            ' setter would write one cSetting while the getter read another.
            Me.Item(CInt(htSettingsKeys.Item("SAOCaseNumberSearchHelp"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default "False" has to be text that CBoolFromObj reads as False, because the getter
    ''' applies that conversion to whatever text is stored.
    ''' </summary>
    <SettingsItem("False", "A flag for saving backup image files when retrieving eRecord items.")> _
    <System.ComponentModel.Description("A flag for saving backup image files when retrieving eRecord items.")> _
    <System.ComponentModel.Category("eRecord")> _
    Public Overridable Property SaveBakFiles() As Boolean
        Get
            ' If "SaveBakFiles" were missing from htSettingsKeys, Hashtable.Item would return
            ' Nothing and CInt(Nothing) gives 0, so this would read the cSetting at index 0
            ' instead of failing at the lookup.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("SaveBakFiles"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' The getter and setter each repeat the key lookup rather than sharing an index, so
            ' renaming the key means changing both strings.
            Me.Item(CInt(htSettingsKeys.Item("SaveBakFiles"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Courts20 and CSI appear only in the description text; the property itself is a plain Boolean
    ''' flag and saves no notes.
    ''' </summary>
    <SettingsItem("False", "Indicate whether to save Courts20 seal rule case notes for dockets when returning from CSI redaction.")> _
    <System.ComponentModel.Description("Indicate whether to save Courts20 seal rule case notes for dockets when returning from CSI redaction.")> _
    <System.ComponentModel.Category("Redaction")> _
    Public Overridable Property SaveCourtSealDocketNotes() As Boolean
        Get
            ' Which dockets get notes saved is decided by the code that reads this flag; the
            ' getter only reports the stored choice.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("SaveCourtSealDocketNotes"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' StringUtils.GetString turns the Boolean into the text kept in SettingValue, and the
            ' getter's CBoolFromObj must be able to parse that text back.
            Me.Item(CInt(htSettingsKeys.Item("SaveCourtSealDocketNotes"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Only "Today" and "OffenseDate" are described, with "Today" as the default. The setter
    ''' does not check the text against them.
    ''' </summary>
    <SettingsItem("Today", "Indicates what the school election due date should be based on.  Current accepted values are ""Today"" or ""OffenseDate"".")> _
    <System.ComponentModel.Description("Indicates what the school election due date should be based on.  Current accepted values are ""Today"" or ""OffenseDate"".")> _
    <System.ComponentModel.Category("Case")> _
    Public Overridable Property SchoolElectDueDateBasedOn() As String
        Get
            ' The text is returned as stored, so comparing it against "Today" or "OffenseDate",
            ' including any difference in letter case, is left to the caller.
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("SchoolElectDueDateBasedOn"))).SettingValue, "")
        End Get
        Set(ByVal value As String)
            ' Any string is accepted here; a value other than the two described ones is kept, and
            ' a caller comparing against those two would then match neither.
            Me.Item(CInt(htSettingsKeys.Item("SchoolElectDueDateBasedOn"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Decimal, so fractional percents are kept. A value of 0 means use the statute's
    ''' SchoolFineDiscount percent rather than a zero fee. Only a value above 0 reverses the
    ''' fine reduction when the defendant fails to complete school.
    ''' </summary>
    <SettingsItem("0", "Determines the percent of the base fine that calculates the amount of the school election fee.  If the percent is 0, the percent specified in the SchoolFineDiscount field on the Statute admin table will be used.  When a defendant fails to complete school, if this percent is greater than 0 then the fine reduction will be reversed by this amount.")> _
    <System.ComponentModel.Description("Determines the percent of the base fine that calculates the amount of the school election fee.  If the percent is 0, the percent specified in the SchoolFineDiscount field on the Statute admin table will be used.  When a defendant fails to complete school, if this percent is greater than 0 then the fine reduction will be reversed by this amount.")> _
    <System.ComponentModel.Category("Case.Fees")> _
    Public Overridable Property SchoolElectionFeePercent() As Decimal
        Get
            ' With the default "0", CDecFromObj yields 0, which by the description selects the
            ' statute's SchoolFineDiscount percent rather than a zero fee.
            Return ElvaRo.Conversion.CDecFromObj(Me.Item(CInt(htSettingsKeys.Item("SchoolElectionFeePercent"))).SettingValue)
        End Get
        Set(ByVal value As Decimal)
            ' The Decimal is written as text and read back through CDecFromObj, so a value
            ' only round-trips if both sides use the same number format.
            Me.Item(CInt(htSettingsKeys.Item("SchoolElectionFeePercent"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Sealing the case docket is a separate flag from sealing the case itself, and neither
    ''' setting changes the other.
    ''' </summary>
    <SettingsItem("False", "Indicate whether to seal the related case docket when returning data from CSI redaction.")> _
    <System.ComponentModel.Description("Indicate whether to seal the related case docket when returning data from CSI redaction.")> _
    <System.ComponentModel.Category("Redaction")> _
    Public Overridable Property SealCaseDocketFromRedaction() As Boolean
        Get
            ' The flag only reports the stored choice; the getter does not seal anything itself.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("SealCaseDocketFromRedaction"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Storing True here leaves SealCaseFromRedaction at whatever it already held.
            Me.Item(CInt(htSettingsKeys.Item("SealCaseDocketFromRedaction"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Both sealing flags default to False, so with the defaults neither the case nor its docket is
    ''' marked for sealing by these settings.
    ''' </summary>
    <SettingsItem("False", "Indicate whether to seal the related case when returning data from CSI redaction.")> _
    <System.ComponentModel.Description("Indicate whether to seal the related case when returning data from CSI redaction.")> _
    <System.ComponentModel.Category("Redaction")> _
    Public Overridable Property SealCaseFromRedaction() As Boolean
        Get
            ' Read through the same key lookup and CBoolFromObj conversion as the docket flag, but
            ' from its own cSetting.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("SealCaseFromRedaction"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Writing this flag changes only the cSetting keyed "SealCaseFromRedaction".
            Me.Item(CInt(htSettingsKeys.Item("SealCaseFromRedaction"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Category "Case" is shared with SchoolElectDueDateBasedOn, ShowEarliestOrLatestCaseReopen and
    ''' ShowGeneralNotes, so a property grid lists them under one heading.
    ''' </summary>
    <SettingsItem("False", "Flag to indicate whether or not charges should be selected upon a case reopen.")> _
    <System.ComponentModel.Description("Flag to indicate whether or not charges should be selected upon a case reopen.")> _
    <System.ComponentModel.Category("Case")> _
    Public Overridable Property SelectChargesOnCaseReopen() As Boolean
        Get
            ' The reopen code that reads this flag decides what selecting charges means; the
            ' getter returns only the Boolean.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("SelectChargesOnCaseReopen"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Setting this flag does not touch any case or charge; it only updates the stored
            ' text.
            Me.Item(CInt(htSettingsKeys.Item("SelectChargesOnCaseReopen"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' SendD6Clearance and SendFOSClearance are separate flags in the same "Exports" category; each
    ''' defaults to False and is read and written without reference to the other.
    ''' </summary>
    <SettingsItem("False", "Indicate if D6 Clearances should be sent to TCATS")> _
    <System.ComponentModel.Description("Indicate if D6 Clearances should be sent to TCATS")> _
    <System.ComponentModel.Category("Exports")> _
    Public Overridable Property SendD6Clearance() As Boolean
        Get
            ' The returned Boolean is the only thing this getter provides; no export is started
            ' from here.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("SendD6Clearance"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Same string conversion as every setter here, keyed by "SendD6Clearance".
            Me.Item(CInt(htSettingsKeys.Item("SendD6Clearance"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' FOS clearances are switched by this flag alone, so turning on D6 clearances leaves this one
    ''' at its own stored value.
    ''' </summary>
    <SettingsItem("False", "Indicate if FOS Clearances should be sent to TCATS")> _
    <System.ComponentModel.Description("Indicate if FOS Clearances should be sent to TCATS")> _
    <System.ComponentModel.Category("Exports")> _
    Public Overridable Property SendFOSClearance() As Boolean
        Get
            ' Looked up under the key "SendFOSClearance"; a key typo would fall through to index 0
            ' as described for SaveBakFiles.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("SendFOSClearance"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Writes the flag as text to the cSetting found by the same key as the getter.
            Me.Item(CInt(htSettingsKeys.Item("SendFOSClearance"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Only 0 and 1 have a described meaning. The getter returns any other stored integer as it
    ''' is.
    ''' </summary>
    <SettingsItem("0", "If 0, calculate the Send to Collections Amount as normal.  If 1 then set the Sent to Collections Amount to the total assessed amount outstanding.")> _
    <System.ComponentModel.Description("If 0, calculate the Send to Collections Amount as normal.  If 1 then set the Sent to Collections Amount to the total assessed amount outstanding.")> _
    <System.ComponentModel.Category("Case.Collections")> _
    Public Overridable Property SendToCollectionsAmountCalculation() As Integer
        Get
            ' With the default "0", CIntFromObj returns 0, the normal calculation; 1 selects the
            ' total assessed amount outstanding.
            Return ElvaRo.Conversion.CIntFromObj(Me.Item(CInt(htSettingsKeys.Item("SendToCollectionsAmountCalculation"))).SettingValue)
        End Get
        Set(ByVal value As Integer)
            ' The Integer is written through the same GetString call as the other types, so
            ' storing 1 leaves text that the getter converts back to 1.
            Me.Item(CInt(htSettingsKeys.Item("SendToCollectionsAmountCalculation"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default is one comma-separated string of 29 case charge field names with no spaces
    ''' between them. The property returns it unsplit; any splitting and matching of names
    ''' happens in the code that reads it.
    ''' </summary>
    <SettingsItem("CaseChargeRecommendationID,CaseChargeID,CourtStatuteID,Active,RecommendationDate,RecommendedByID,CreateByUserID,CreateDate,ModifyByUserID,ModifyDate,ProsecutorFileDate,ProsecutorFinalDecisionDate,ProsecutorDefermentDate,CourtDecisionDate,CourtFinalPleaEnteredDate,ReopenDate,ReopenedChargeClosedDate,ProbationStartDate,ConfinementStartDate,DLSuspensionStartDate,DLSuspensionEndDate,DLModifySuspensionStartDate,DLModifySuspensionEndDate,AppealDate,SentenceImposedDate,SentenceEffectiveDate,ImpoundmentNoticeDate,VerdictDate,MandateDate", "The case charge fields that do not get updated when a sentence template is applied.")> _
    <System.ComponentModel.Description("The case charge fields that do not get updated when a sentence template is applied.")> _
    <System.ComponentModel.Category("Case.Charges")> _
    Public Overridable Property SentenceTemplateExcludeFields() As String
        Get
            ' With the default, a caller splitting the returned text on commas gets 29 names,
            ' starting with CaseChargeRecommendationID and ending with MandateDate.
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("SentenceTemplateExcludeFields"))).SettingValue, "")
        End Get
        Set(ByVal value As String)
            ' The setter replaces the whole list, so adding one field means writing all existing
            ' names plus the new one, not the new name alone.
            Me.Item(CInt(htSettingsKeys.Item("SentenceTemplateExcludeFields"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The value 2 appears only in the description; this property stores a Boolean and sets no
    ''' redact status itself.
    ''' </summary>
    <SettingsItem("False", "Flag to indicate whether or not to set the redactstatus of the document and casedocket to 2 after a manual redaction occurs.")> _
    <System.ComponentModel.Description("Flag to indicate whether or not to set the redactstatus of the document and casedocket to 2 after a manual redaction occurs.")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property SetRedactStatusOnManualRedaction() As Boolean
        Get
            ' Callers decide from this Boolean whether to change the document and casedocket
            ' status after a manual redaction.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("SetRedactStatusOnManualRedaction"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text; the change stays in this collection until other code saves
            ' it.
            Me.Item(CInt(htSettingsKeys.Item("SetRedactStatusOnManualRedaction"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The ComponentModel Category is one name, so "Evidence.AdmittedFlag" shows as a single group
    ''' in a property grid rather than being split at the dot.
    ''' </summary>
    <SettingsItem("False", "Flag to indicate whether or not to display the Admitted Field in the case evidences control.")> _
    <System.ComponentModel.Description("Flag to indicate whether or not to display the Admitted Field in the case evidences control.")> _
    <System.ComponentModel.Category("Evidence.AdmittedFlag")> _
    Public Overridable Property ShowAdmittedInCaseEvidence() As Boolean
        Get
            ' Read fresh through the "ShowAdmittedInCaseEvidence" key each time the evidence
            ' control asks for it.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowAdmittedInCaseEvidence"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Changing this flag alters only the stored text; any control already drawn is not
            ' refreshed by this setter.
            Me.Item(CInt(htSettingsKeys.Item("ShowAdmittedInCaseEvidence"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False, so by default only the code reading this flag decides which parent
    ''' compliances, if any, are shown.
    ''' </summary>
    <SettingsItem("False", "Show all compliances from the parent probation case in the probation tab.")> _
    <System.ComponentModel.Description("Show all compliances from the parent probation case in the probation tab.")> _
    <System.ComponentModel.Category("Case.Probation")> _
    Public Overridable Property ShowAllParentProbationCaseCompliances() As Boolean
        Get
            ' The getter converts the stored text with CBoolFromObj, like every other Boolean
            ' setting in this class.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowAllParentProbationCaseCompliances"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Written under the key "ShowAllParentProbationCaseCompliances", which must match the
            ' getter's key exactly.
            Me.Item(CInt(htSettingsKeys.Item("ShowAllParentProbationCaseCompliances"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The name speaks of one extra docket code column while the description speaks of fields and
    ''' functionality in general; the property is one Boolean either way.
    ''' </summary>
    <SettingsItem("False", "Show/hide additional fields and functionality added to the Batch Scanning tab and grid.")> _
    <System.ComponentModel.Description("Show/hide additional fields and functionality added to the Batch Scanning tab and grid.")> _
    <System.ComponentModel.Category("Scanning.Batch")> _
    Public Overridable Property ShowBatchScanningExtraDocketCodeColumn() As Boolean
        Get
            ' Returns the Boolean for the batch scanning tab and grid to act on.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowBatchScanningExtraDocketCodeColumn"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowBatchScanningExtraDocketCodeColumn".
            Me.Item(CInt(htSettingsKeys.Item("ShowBatchScanningExtraDocketCodeColumn"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The description wraps the dialog title in doubled quotes, which is how Visual Basic escapes
    ''' a quote inside a string literal.
    ''' </summary>
    <SettingsItem("False", "Shows or hides payment plan status and create date on the ""Please select a payment plan"" dialog.")> _
    <System.ComponentModel.Description("Shows or hides payment plan status and create date on the ""Please select a payment plan"" dialog.")> _
    <System.ComponentModel.Category("Case.PaymentPlan")> _
    Public Overridable Property ShowCasePaymentPlanStatusInfo() As Boolean
        Get
            ' The dialog code reads this Boolean to decide whether status and create date are
            ' shown.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowCasePaymentPlanStatusInfo"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text for the payment plan dialog setting.
            Me.Item(CInt(htSettingsKeys.Item("ShowCasePaymentPlanStatusInfo"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Category "Case.NewCase" groups this with no other property in this class.
    ''' </summary>
    <SettingsItem("False", "Shows the description following the code or statute number")> _
    <System.ComponentModel.Description("Shows the description following the code or statute number")> _
    <System.ComponentModel.Category("Case.NewCase")> _
    Public Overridable Property ShowChargeDescriptionInNewCase() As Boolean
        Get
            ' Returns whether the charge description follows the code or statute number, as a
            ' Boolean.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowChargeDescriptionInNewCase"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowChargeDescriptionInNewCase".
            Me.Item(CInt(htSettingsKeys.Item("ShowChargeDescriptionInNewCase"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' ShowCreatedInCaseDockets and ShowSendToOnCaseDockets share the "CaseDockets" category and
    ''' default to False.
    ''' </summary>
    <SettingsItem("False", "Show the Created Column in the Case Docket Grid")> _
    <System.ComponentModel.Description("Show the Created Column in the Case Docket Grid")> _
    <System.ComponentModel.Category("CaseDockets")> _
    Public Overridable Property ShowCreatedInCaseDockets() As Boolean
        Get
            ' Returns the Boolean that decides whether the Created column appears in the case
            ' docket grid.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowCreatedInCaseDockets"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Writes the flag as text to the cSetting keyed "ShowCreatedInCaseDockets".
            Me.Item(CInt(htSettingsKeys.Item("ShowCreatedInCaseDockets"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' This default is lowercase text, unlike most Boolean defaults here. The getter's
    ''' conversion has to accept that spelling for the default to read as False.
    ''' </summary>
    <SettingsItem("false", "Show custody column in court docket grid.")> _
    <System.ComponentModel.Description("Show custody column in court docket grid.")> _
    <System.ComponentModel.Category("Web.CourtDocket")> _
    Public Overridable Property ShowCustodyColumn() As Boolean
        Get
            ' CBoolFromObj has to parse both the lowercase default and the text the setter writes
            ' back.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowCustodyColumn"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' After a write, the stored text comes from GetString and may differ in case from the
            ' lowercase default.
            Me.Item(CInt(htSettingsKeys.Item("ShowCustodyColumn"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' False and True here choose between two placements of the driver licence fields rather than
    ''' hiding or showing them.
    ''' </summary>
    <SettingsItem("False", "determines whether to show dl fields at top or bottom of citation entry")> _
    <System.ComponentModel.Description("determines whether to show dl fields at top or bottom of citation entry")> _
    <System.ComponentModel.Category("General")> _
    Public Overridable Property ShowDLFieldsAtTopofCitationEntry() As Boolean
        Get
            ' Returns the placement choice as a Boolean; the citation entry screen maps it to top
            ' or bottom.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowDLFieldsAtTopofCitationEntry"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the placement flag as text under "ShowDLFieldsAtTopofCitationEntry".
            Me.Item(CInt(htSettingsKeys.Item("ShowDLFieldsAtTopofCitationEntry"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Only "E" and "L" are described, with "L" as the default. The setter stores any text it
    ''' is given, so a value outside those two reaches callers unchanged.
    ''' </summary>
    <SettingsItem("L", "E= earliest,L = latest If E is chosen, the earliest (oldest) non-closed reopen will be chosen to display on the general screen.  If L is chosen, the latest (youngest) non-closed reopen will be chosen to display on the general screen")> _
    <System.ComponentModel.Description("E= earliest,L = latest If E is chosen, the earliest (oldest) non-closed reopen will be chosen to display on the general screen.  If L is chosen, the latest (youngest) non-closed reopen will be chosen to display on the general screen")> _
    <System.ComponentModel.Category("Case")> _
    Public Overridable Property ShowEarliestOrLatestCaseReopen() As String
        Get
            ' The text is returned as stored, so any case-insensitive matching of "e" or "l" would
            ' have to be done by the caller.
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("ShowEarliestOrLatestCaseReopen"))).SettingValue, "")
        End Get
        Set(ByVal value As String)
            ' Accepts any string; an empty or unrecognised value is stored just like "E" or "L".
            Me.Item(CInt(htSettingsKeys.Item("ShowEarliestOrLatestCaseReopen"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The SettingsItem description ends with a space that the Description attribute text lacks, so
    ''' the two texts are not character for character the same.
    ''' </summary>
    <SettingsItem("False", "Determines if the General Notes option is available in the case detail. ")> _
    <System.ComponentModel.Description("Determines if the General Notes option is available in the case detail.")> _
    <System.ComponentModel.Category("Case")> _
    Public Overridable Property ShowGeneralNotes() As Boolean
        Get
            ' Returns whether the General Notes option is offered in the case detail.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowGeneralNotes"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowGeneralNotes".
            Me.Item(CInt(htSettingsKeys.Item("ShowGeneralNotes"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Another lowercase default, parsed by CBoolFromObj in the same way as the one for
    ''' ShowCustodyColumn.
    ''' </summary>
    <SettingsItem("false", "Show Motion Event Type column in Court Docket Cases")> _
    <System.ComponentModel.Description("Show Motion Event Type column in Court Docket Cases")> _
    <System.ComponentModel.Category("Web.CourtDocket")> _
    Public Overridable Property ShowMotionEventTypeColumn() As Boolean
        Get
            ' Returns the Boolean for the Motion Event Type column in the court docket grid.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowMotionEventTypeColumn"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowMotionEventTypeColumn".
            Me.Item(CInt(htSettingsKeys.Item("ShowMotionEventTypeColumn"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' As with ShowGeneralNotes, the SettingsItem description has a trailing space that the
    ''' Description attribute does not.
    ''' </summary>
    <SettingsItem("False", "Determines whether or not to show only officers tied to a specific agency ")> _
    <System.ComponentModel.Description("Determines whether or not to show only officers tied to a specific agency")> _
    <System.ComponentModel.Category("Case.Citation")> _
    Public Overridable Property ShowOnlyOfficersForSelectedAgency() As Boolean
        Get
            ' True restricts the officer list to the selected agency; the filtering happens where
            ' this flag is read.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowOnlyOfficersForSelectedAgency"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowOnlyOfficersForSelectedAgency".
            Me.Item(CInt(htSettingsKeys.Item("ShowOnlyOfficersForSelectedAgency"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False, so the inmate id is hidden in the party tab until this is turned on.
    ''' </summary>
    <SettingsItem("False", "Display inmate id in party tab.")> _
    <System.ComponentModel.Description("Display inmate id in party tab.")> _
    <System.ComponentModel.Category("Case.Parties")> _
    Public Overridable Property ShowPartyInmateID() As Boolean
        Get
            ' Returns the Boolean for the party tab's inmate id display.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowPartyInmateID"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowPartyInmateID".
            Me.Item(CInt(htSettingsKeys.Item("ShowPartyInmateID"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The only Boolean default in this class that is "True"; its category is "Case.Search" even
    ''' though the description refers to the new case creation wizard.
    ''' </summary>
    <SettingsItem("True", "Show the PIA Option in the New case creation wizard")> _
    <System.ComponentModel.Description("Show the PIA Option in the New case creation wizard")> _
    <System.ComponentModel.Category("Case.Search")> _
    Public Overridable Property ShowPIAOption() As Boolean
        Get
            ' With the default, CBoolFromObj reads "True" and the PIA option is shown unless the
            ' stored value is changed.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowPIAOption"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Storing False here hides the option for every caller that reads this setting
            ' afterwards.
            Me.Item(CInt(htSettingsKeys.Item("ShowPIAOption"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Lowercase default like the other "Web.CourtDocket" column flags.
    ''' </summary>
    <SettingsItem("false", "Show Plaintiff column in Court Docket Cases")> _
    <System.ComponentModel.Description("Show Plaintiff column in Court Docket Cases")> _
    <System.ComponentModel.Category("Web.CourtDocket")> _
    Public Overridable Property ShowPlaintiffColumn() As Boolean
        Get
            ' Returns the Boolean for the Plaintiff column in court docket cases.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowPlaintiffColumn"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowPlaintiffColumn".
            Me.Item(CInt(htSettingsKeys.Item("ShowPlaintiffColumn"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' True swaps which list appears for case bonds: related cases rather than related case bonds.
    ''' </summary>
    <SettingsItem("False", "Show Related Cases for Case Bonds instead of Related Case Bonds")> _
    <System.ComponentModel.Description("Show Related Cases for Case Bonds instead of Related Case Bonds")> _
    <System.ComponentModel.Category("Case.Bonds")> _
    Public Overridable Property ShowRelatedCasesForBonds() As Boolean
        Get
            ' Returns the Boolean that selects between the two bond lists.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowRelatedCasesForBonds"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowRelatedCasesForBonds".
            Me.Item(CInt(htSettingsKeys.Item("ShowRelatedCasesForBonds"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The name says "SendTo" while the description says "send to judge"; the property itself is
    ''' one Boolean for that menu.
    ''' </summary>
    <SettingsItem("False", "Show the send to judge menu on the case docket grid tools menu")> _
    <System.ComponentModel.Description("Show the send to judge menu on the case docket grid tools menu")> _
    <System.ComponentModel.Category("CaseDockets")> _
    Public Overridable Property ShowSendToOnCaseDockets() As Boolean
        Get
            ' Returns the Boolean for the tools menu on the case docket grid.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowSendToOnCaseDockets"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowSendToOnCaseDockets".
            Me.Item(CInt(htSettingsKeys.Item("ShowSendToOnCaseDockets"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Lowercase default, read through the same CBoolFromObj conversion as the other court docket
    ''' columns.
    ''' </summary>
    <SettingsItem("false", "Show start date column in court docket grid.")> _
    <System.ComponentModel.Description("Show start date column in court docket grid.")> _
    <System.ComponentModel.Category("Web.CourtDocket")> _
    Public Overridable Property ShowStartDateColumn() As Boolean
        Get
            ' Returns the Boolean for the start date column in the court docket grid.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowStartDateColumn"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowStartDateColumn".
            Me.Item(CInt(htSettingsKeys.Item("ShowStartDateColumn"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The last of the five "Web.CourtDocket" column flags in this class; all five default to
    ''' lowercase "false".
    ''' </summary>
    <SettingsItem("false", "Show statute column in court docket grid.")> _
    <System.ComponentModel.Description("Show statute column in court docket grid.")> _
    <System.ComponentModel.Category("Web.CourtDocket")> _
    Public Overridable Property ShowStatuteColumn() As Boolean
        Get
            ' Returns the Boolean for the statute column in the court docket grid.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("ShowStatuteColumn"))).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the flag as text under "ShowStatuteColumn".
            Me.Item(CInt(htSettingsKeys.Item("ShowStatuteColumn"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The described range is 0 to 10, with 1 as the default. The setter stores any Integer, so
    ''' callers get back whatever was saved, inside or outside that range.
    ''' </summary>
    <SettingsItem("1", "Determines what the signature pad justify mode: 0 - Normal, no justification; 1 - Justify and zoom signature (upper-left corner); 2 - Justify and zoom signature (upper-right corner); 3 - Justify and zoom signature (lower-right corner); 4 - Justify and zoom signature (lower-left corner); 5 - Justify and zoom signature (center of control); 6 - Justify upper left scale; 7 - Justify upper left scale; 8 - Justify upper left scale; 9 - Justify upper left scale; 10 - Scale without justify of signature.")> _
    <System.ComponentModel.Description("Determines what the signature pad justify mode: 0 - Normal, no justification; 1 - Justify and zoom signature (upper-left corner); 2 - Justify and zoom signature (upper-right corner); 3 - Justify and zoom signature (lower-right corner); 4 - Justify and zoom signature (lower-left corner); 5 - Justify and zoom signature (center of control); 6 - Justify upper left scale; 7 - Justify upper left scale; 8 - Justify upper left scale; 9 - Justify upper left scale; 10 - Scale without justify of signature.")> _
    <System.ComponentModel.Category("SignaturePad")> _
    Public Overridable Property SignaturePadJustifyMode() As Integer
        Get
            ' With the default "1", CIntFromObj returns 1, the mode described as justify and zoom
            ' toward the upper-left corner.
            Return ElvaRo.Conversion.CIntFromObj(Me.Item(CInt(htSettingsKeys.Item("SignaturePadJustifyMode"))).SettingValue)
        End Get
        Set(ByVal value As Integer)
            ' Storing 11 or -1 succeeds here and the getter returns it unchanged; only the
            ' signature pad code that reads it can react to such a value.
            Me.Item(CInt(htSettingsKeys.Item("SignaturePadJustifyMode"))).SettingValue = StringUtils.GetString(value, "")
        End Set
    End Property

End Class
