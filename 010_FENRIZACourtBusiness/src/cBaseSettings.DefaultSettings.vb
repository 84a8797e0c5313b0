' Exposes court-business settings as typed, overridable properties over the cSetting items that
' the class inherits as a collection. Every property follows the same path: a fixed key name is
' passed to htSettingsKeys, and the result indexes Me to reach one cSetting. On read, its
' SettingValue is converted by an ElvaRo.Conversion helper; on write, the value is turned into
' text with ElvaRo.StringUtils.GetString. Each property also carries a SettingsItem attribute that
' pairs a textual value with a description, plus Description and Category attributes from
' System.ComponentModel, which property grids use for labels and grouping. This part keeps no
' state of its own, so every get and set goes straight to the stored item.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseSettings
  Inherits SharedRemoting.FENRIZABaseClassCollection(Of Business.cSetting)


#Region " [OPEN] Default Settings "

  ''' <summary>
  ''' The first SettingsItem argument is written as text in the form the getter converts back, here
  ''' an integer as "1". The second argument repeats the Description text, so an edit to one should
  ''' be mirrored in the other.
  ''' </summary>
  <SettingsItem("1", "The template ID to use in new citations")> _
  <Description("The template ID to use in new citations"), Category("Citations.Template")> _
  Public Overridable Property DefaultCitationTemplateID() As Integer
    Get
      ' The stored item is looked up again on every read rather than cached, so a change made
      ' through the collection is seen on the next get. The key literal matches the property name;
      ' renaming the property without changing the string keeps the old lookup.
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DefaultCitationTemplateID")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      ' The integer is stored as text through GetString with "" as its fallback, and CIntFromObj
      ' turns that text back into a number on the next read.
      Me(htSettingsKeys("DefaultCitationTemplateID")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This is an Integer rather than a Boolean because the attribute text defines two distinct
  ''' modes, 1 and 2, with 0 as the default, so the value is a mode code, not a yes/no flag.
  ''' </summary>
  <SettingsItem("0", "1 = Indicates that the final calculated date should be moved if it falls on a holiday.  2 = Will exclude Weekends/Holidays in the calculation of the due date (counts business days only)")> _
  <Description("1 = Indicates that the final calculated date should be moved if it falls on a holiday.  2 = Will exclude Weekends/Holidays in the calculation of the due date (counts business days only)"), Category("DueDateCalculation")> _
  Public Overridable Property DefaultExcludeHolidays() As Integer
    Get
      ' The raw SettingValue, whatever text was stored, is handed to CIntFromObj, and that helper
      ' decides the number returned.
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DefaultExcludeHolidays")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      Me(htSettingsKeys("DefaultExcludeHolidays")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This property shares its attribute text with DefaultExcludeHolidays but reads and writes its
  ''' own key, DefaultExcludeWeekends, so the two codes are stored and changed independently.
  ''' </summary>
  <SettingsItem("0", "1 = Indicates that the final calculated date should be moved if it falls on a holiday.  2 = Will exclude Weekends/Holidays in the calculation of the due date (counts business days only)")> _
  <Description("1 = Indicates that the final calculated date should be moved if it falls on a holiday.  2 = Will exclude Weekends/Holidays in the calculation of the due date (counts business days only)"), Category("DueDateCalculation")> _
  Public Overridable Property DefaultExcludeWeekends() As Integer
    Get
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DefaultExcludeWeekends")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      Me(htSettingsKeys("DefaultExcludeWeekends")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' String settings pass "" to GetString as the fallback on both read and write. This default,
  ''' like the other export and report path defaults here, ends with a trailing backslash.
  ''' </summary>
  <SettingsItem("\\fileserver.example\CourtImages\Exports\", "Path to Export root directory")> _
   <Description("Path to Export root directory"), Category("Exports")> _
   Public Overridable Property DefaultExportPath() As String
    Get
      ' The path is returned as stored; nothing here checks that the folder exists or adds a
      ' separator.
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DefaultExportPath")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DefaultExportPath")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This follows the same pattern as DefaultExportPath but under its own key, so this export
  ''' target can point at a folder separate from the root export path.
  ''' </summary>
  <SettingsItem("\\fileserver.example\CourtImages\Exports\CCIS\", "Path to Export root directory")> _
   <Description("Path to Export root directory"), Category("Exports")> _
   Public Overridable Property DefaultExportPathCCIS() As String
    Get
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DefaultExportPathCCIS")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DefaultExportPathCCIS")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' Unlike the other export paths in this region, the default here is empty text, so a read
  ''' returns whatever GetString gives for an empty stored value until someone sets a path.
  ''' </summary>
  <SettingsItem("", "Path to Export root directory for CCIS 2.0")> _
   <Description("Path to Export root directory for CCIS 2.0"), Category("Exports")> _
   Public Overridable Property DefaultExportPathCCIS20() As String
    Get
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DefaultExportPathCCIS20")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DefaultExportPathCCIS20")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This property reads and writes the DefaultExportPathCCIS30 key, which is distinct from the
  ''' DefaultExportPathCCIS20 key above even though the attribute text is identical.
  ''' </summary>
  <SettingsItem("", "Path to Export root directory for CCIS 2.0")> _
   <Description("Path to Export root directory for CCIS 2.0"), Category("Exports")> _
   Public Overridable Property DefaultExportPathCCIS30() As String
    Get
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DefaultExportPathCCIS30")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DefaultExportPathCCIS30")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This follows the same string pattern as the other export paths, stored under its own key with
  ''' its own default folder.
  ''' </summary>
  <SettingsItem("\\fileserver.example\CourtImages\Exports\OBTS\", "Path to Export root directory")> _
   <Description("Path to Export root directory"), Category("Exports")> _
   Public Overridable Property DefaultExportPathOBTS() As String
    Get
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DefaultExportPathOBTS")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DefaultExportPathOBTS")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This is another independent export path, read and written through the DefaultExportPathTCATS
  ''' key.
  ''' </summary>
  <SettingsItem("\\fileserver.example\CourtImages\Exports\TCATS\", "Path to Export root directory")> _
   <Description("Path to Export root directory"), Category("Exports")> _
   Public Overridable Property DefaultExportPathTCATS() As String
    Get
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DefaultExportPathTCATS")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DefaultExportPathTCATS")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' The integer selects one of the layouts listed in the attribute text (0, 1 or 2). For example,
  ''' under layout 2 a sequence number 123456 is split into folder 123 followed by folder 456, while
  ''' layout 1 keeps it as the single folder 123456. The default is 1.
  ''' </summary>
  <SettingsItem("1", "0 = [ImageUNC]\[Year]\[Month]\[Day]\[DocumentID].tif  1 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber]\[DefendantIdentifier]\[CaseDocketID]\[PageNumber].tif  PageNumbers are formatted 00001.tif  2 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber, Left(3)]\[SequenceNumber, Right(3)]\[DefendantIdentifier]\1-[CaseDocketID]\[PageNumber].tif")> _
   <Description("0 = [ImageUNC]\[Year]\[Month]\[Day]\[DocumentID].tif  1 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber]\[DefendantIdentifier]\[CaseDocketID]\[PageNumber].tif  PageNumbers are formatted 00001.tif  2 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber, Left(3)]\[SequenceNumber, Right(3)]\[DefendantIdentifier]\1-[CaseDocketID]\[PageNumber].tif"), Category("Documents")> _
   Public Overridable Property DefaultImageDirectoryStructure() As Integer
    Get
      ' Any stored integer is returned as is, so a code outside 0 to 2 reaches callers unchanged.
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DefaultImageDirectoryStructure")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      Me(htSettingsKeys("DefaultImageDirectoryStructure")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This margin is a Decimal whose default text "0.5" is read back by CDecFromObj. Left, right and
  ''' top margins each have their own key and are set independently.
  ''' </summary>
  <SettingsItem("0.5", "Default left margin in generated appeals")> _
  <Description("Default left margin in generated appeals"), Category("Appeals")> _
  Public Overridable Property DefaultLeftMargin() As Decimal
    Get
      Return ElvaRo.Conversion.CDecFromObj(Me(htSettingsKeys("DefaultLeftMargin")).SettingValue)
    End Get
    Set(ByVal value As Decimal)
      ' The decimal is turned into text by GetString, and a later read depends on CDecFromObj
      ' being able to parse the text that helper produces.
      Me(htSettingsKeys("DefaultLeftMargin")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' In this Boolean setting, the default is the text "False", and CBoolFromObj converts the stored
  ''' text on each read.
  ''' </summary>
  <SettingsItem("False", "Set payment amount to zero")> _
  <Description("Set payment amount to zero"), Category("Cashiering")> _
  Public Overridable Property DefaultPaymentAmountToZero() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DefaultPaymentAmountToZero")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      ' The Boolean is stored as text through GetString, and reading it back relies on
      ' CBoolFromObj accepting that text.
      Me(htSettingsKeys("DefaultPaymentAmountToZero")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This flag covers saving each user's last payment location. DefaultPaymentLocationPrecedence,
  ''' below, then chooses between that last location (0) and the court type's location (1).
  ''' </summary>
  <SettingsItem("false", "Determine whether payment location should be saved for users and defaulted to the last user setting.")> _
  <Description("Determine whether payment location should be saved for users and defaulted to the last user setting."), Category("Cashiering")> _
  Public Overridable Property DefaultPaymentLocation() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DefaultPaymentLocation")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DefaultPaymentLocation")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' The getter returns whatever integer is stored, so only 0 and 1 carry the meanings given in the
  ''' attribute text.
  ''' </summary>
  <SettingsItem("0", "Determine whether the payment location is defaulted to the last used payment location or payment location specified on the court type. 0 = Last used payment location, 1 = DefaultPaymentLocation from Court Type.")> _
  <Description("Determine whether the payment location is defaulted to the last used payment location or payment location specified on the court type. 0 = Last used payment location, 1 = DefaultPaymentLocation from Court Type."), Category("Cashiering")> _
  Public Overridable Property DefaultPaymentLocationPrecedence() As Integer
    Get
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DefaultPaymentLocationPrecedence")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      Me(htSettingsKeys("DefaultPaymentLocationPrecedence")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This is a whole-number percentage, so a value such as 7.5 cannot be stored. For example, a
  ''' value of 10 against a monthly income of 2000 corresponds to 200, while the default 0
  ''' corresponds to nothing until a value is set.
  ''' </summary>
  <SettingsItem("0", "Default percentage to use when calculating payment plan amount based on monthly income")> _
  <Description("Default percentage to use when calculating payment plan amount based on monthly income"), Category("PaymentPlans")> _
  Public Overridable Property DefaultPercentOfMonthlyIncome() As Integer
    Get
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DefaultPercentOfMonthlyIncome")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      Me(htSettingsKeys("DefaultPercentOfMonthlyIncome")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' The default is a short code that applies only when a docket code carries no recording document
  ''' type of its own.
  ''' </summary>
  <SettingsItem("CP", "The default recording doc type if it is not specified in the DocketCode")> _
  <Description("The default recording doc type if it is not specified in the DocketCode"), Category("eRecord")> _
  Public Overridable Property DefaultRecordingDocumentType() As String
    Get
      ' Text is returned exactly as stored, so the code's letter case is whatever the last writer
      ' saved.
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DefaultRecordingDocumentType")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DefaultRecordingDocumentType")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' The report root path follows the export-path pattern: plain text with a trailing backslash in
  ''' the default.
  ''' </summary>
  <SettingsItem("\\fileserver.example\CourtImages\Reports\", "Path to Report root directory")> _
   <Description("Path to Report root directory"), Category("Reports")> _
   Public Overridable Property DefaultReportPath() As String
    Get
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DefaultReportPath")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DefaultReportPath")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This is the right margin of generated appeals, kept under its own key with the same "0.5"
  ''' default and Decimal conversion as the left margin.
  ''' </summary>
  <SettingsItem("0.5", "Default right margin in generated appeals")> _
  <Description("Default right margin in generated appeals"), Category("Appeals")> _
  Public Overridable Property DefaultRightMargin() As Decimal
    Get
      Return ElvaRo.Conversion.CDecFromObj(Me(htSettingsKeys("DefaultRightMargin")).SettingValue)
    End Get
    Set(ByVal value As Decimal)
      Me(htSettingsKeys("DefaultRightMargin")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This is the top margin, stored and converted exactly like the left and right margins.
  ''' </summary>
  <SettingsItem("0.5", "Default top margin in generated appeals")> _
  <Description("Default top margin in generated appeals"), Category("Appeals")> _
  Public Overridable Property DefaultTopMargin() As Decimal
    Get
      Return ElvaRo.Conversion.CDecFromObj(Me(htSettingsKeys("DefaultTopMargin")).SettingValue)
    End Get
    Set(ByVal value As Decimal)
      Me(htSettingsKeys("DefaultTopMargin")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

#Region " [OPEN] Evidence Settings "

  ''' <summary>
  ''' When this flag is true, the cascade removes the evidence and storage item records only once no
  ''' other case evidence record refers to the same evidence. The property itself only stores the
  ''' flag and deletes nothing.
  ''' </summary>
  <SettingsItem("False", "If true, when a case evidence record is deleted, the associated evidence record and storage item records will also be deleted when there are no other case evidence records associated with the evidence")> _
  <Description("If true, when a case evidence record is deleted, the associated evidence record and storage item records will also be deleted when there are no other case evidence records associated with the evidence"), Category("Evidence")> _
  Public Overridable Property DeleteEvidenceWhenCaseEvidenceDeleted() As Boolean
    Get
      ' The stored text goes through CBoolFromObj on each read, so a change takes effect the next
      ' time the value is read.
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DeleteEvidenceWhenCaseEvidenceDeleted")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DeleteEvidenceWhenCaseEvidenceDeleted")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

#Region " [OPEN] Report Settings "

  ''' <summary>
  ''' This Boolean is read under its own key in the Reports.Data category. The getter converts the
  ''' stored text with CBoolFromObj like every other flag here.
  ''' </summary>
  <SettingsItem("False", "Flag to indicate whether or not the county want to retain report data (values,signatures etc,...)")> _
  <Description("Flag to indicate whether or not the county want to retain report data (values,signatures etc,...)"), Category("Reports.Data")> _
  Public Overridable Property DeleteQuerySavesOnFinalize() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DeleteQuerySavesOnFinalize")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DeleteQuerySavesOnFinalize")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

#Region " [OPEN] Case Docket Settings "

  ''' <summary>
  ''' This Boolean chooses whether docket images are fetched through the internal web service. Its
  ''' default is written as "1" in the attribute rather than as "True".
  ''' </summary>
  <SettingsItem("1", "Use internal web service to get image for docket")> _
   <Description("Use internal web service to get image for docket"), Category("CaseDockets")> _
   Public Overridable Property DesktopUseImageWebService() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DesktopUseImageWebService")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DesktopUseImageWebService")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' The attribute text says this one flag governs both the client and the web display of the FCTC
  ''' column.
  ''' </summary>
  <SettingsItem("False", "Determines if the FCTC column displays on the docket screen.  This setting controls both the client and the web")> _
  <Description("Determines if the FCTC column displays on the docket screen.  This setting controls both the client and the web"), Category("CaseDockets")> _
  Public Overridable Property DisplayFCTCNumber() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DisplayFCTCNumber")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DisplayFCTCNumber")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This flag is a separate key from DisplayFCTCNumber. The two are read independently, so this
  ''' property does not itself check whether the column is shown at all.
  ''' </summary>
  <SettingsItem("False", "Flag to indicate whether or not to display the FCTC number in the first column of the casedocket grid")> _
  <Description("Flag to indicate whether or not to display the FCTC number in the first column of the casedocket grid"), Category("CaseDockets")> _
  Public Overridable Property DisplayFCTCNumberInFirstColumn() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DisplayFCTCNumberInFirstColumn")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DisplayFCTCNumberInFirstColumn")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

#Region " [OPEN] Prob Settings "

  ''' <summary>
  ''' This Boolean chooses whether probation charge information comes from the parent case or the
  ''' probation case, and it is stored under its own key in the Case.Probation category.
  ''' </summary>
  <SettingsItem("False", "Determines if probation charge information is displayed from the parent case or the probation case.")> _
    <Description("Determines if probation charge information is displayed from the parent case or the probation case."), Category("Case.Probation")> _
    Public Overridable Property DisconnectParentProbationCase() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DisconnectParentProbationCase")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DisconnectParentProbationCase")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

#Region " [OPEN] Financial Settings "

  ''' <summary>
  ''' When this flag is true, payment types show PaymentTypeDescription; when false, they show just
  ''' PaymentType. The flag is converted on each read.
  ''' </summary>
  <SettingsItem("False", "Determines if payment types show PaymentTypeDescription if true or just PaymentType if false")> _
    <Description("Determines if payment types show PaymentTypeDescription if true or just PaymentType if false"), Category("Financial.Transaction")> _
    Public Overridable Property DisplayPaymentTypeDescription() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DisplayPaymentTypeDescription")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DisplayPaymentTypeDescription")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

#Region " [OPEN] Complaint Party Settings "

  ''' <summary>
  ''' This setting is empty by default. It names the service used for DL lookups and is returned as
  ''' stored text through GetString.
  ''' </summary>
  <SettingsItem("", "Service used to lookup DL information.")> _
    <Description("Service used to lookup DL information."), Category("Case.Parties")> _
    Public Overridable Property DLServiceProvider() As String
    Get
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DLServiceProvider")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DLServiceProvider")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

#Region " [OPEN] E-Mail Settings "

  ''' <summary>
  ''' This Boolean uses the lowercase "false" as its default text, and CBoolFromObj converts it on
  ''' read.
  ''' </summary>
  <SettingsItem("false", "Prompt for specific pages or page ranges when emailing from the dockets tab.")> _
   <Description("Prompt for specific pages or page ranges when emailing from the dockets tab."), Category("E-Mail")> _
   Public Overridable Property DocketEmailPromptForPages() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DocketEmailPromptForPages")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DocketEmailPromptForPages")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

#Region " [OPEN] Web Settings "

  ''' <summary>
  ''' The default is a user-facing sentence. Whatever text is stored here is returned unchanged
  ''' through GetString for display.
  ''' </summary>
  <SettingsItem("Enter the Drivers License Number", "Help text for the Drivers License Number search on the web application")> _
  <Description("Help text for the Drivers License Number search on the web application"), Category("Web")> _
  Public Overridable Property DriverLicenseNumberHelp() As String
    Get
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("DriverLicenseNumberHelp")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      Me(htSettingsKeys("DriverLicenseNumberHelp")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property


  ''' <summary>
  ''' The upper bound quoted in the text equals Integer.MaxValue, so the Integer type covers the
  ''' whole range, and the setter stores whatever value it is given. For example, with GapFill 5,
  ''' two black marks 4 pixels apart count as one object, while with GapFill 3 they are treated
  ''' separately.
  ''' </summary>
  <SettingsItem("5", "Maximum spacing between black objects considered connected. Set it higher to cause broken objects to be considered as two parts of a larger object (causing more pages to be considered non-blank) or lower to cause neighboring black objects to be treated separately (causing more pages to be considered blank.) Range: 0 = GapFill = 2,147,483,647 Typical value: 5")> _
  <Description("Maximum spacing between black objects considered connected. Set it higher to cause broken objects to be considered as two parts of a larger object (causing more pages to be considered non-blank) or lower to cause neighboring black objects to be treated separately (causing more pages to be considered blank.) Range: 0 = GapFill = 2,147,483,647 Typical value: 5"), Category("Scanning.Duplex")> _
  Public Overridable Property DuplexScanning_GapFill() As Integer
    Get
      ' The getter returns the stored gap as converted by CIntFromObj, without any range check.
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DuplexScanning_GapFill")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      Me(htSettingsKeys("DuplexScanning_GapFill")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This flag changes how DuplexScanning_Margin, below, is measured: when it is false, measurement
  ''' starts from the edge of the original image; when it is true, it starts from inside the
  ''' detected border.
  ''' </summary>
  <SettingsItem("False", "Flag to do a quick search for over scan in the border, and moves detection area inside the detected over scanned border. Range: True or False Default: False")> _
  <Description("Flag to do a quick search for over scan in the border, and moves detection area inside the detected over scanned border. Range: True or False Default: False"), Category("Scanning.Duplex")> _
  Public Overridable Property DuplexScanning_IgnoreBorder() As Boolean
    Get
      Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("DuplexScanning_IgnoreBorder")).SettingValue)
    End Get
    Set(ByVal value As Boolean)
      Me(htSettingsKeys("DuplexScanning_IgnoreBorder")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' With IgnoreBorder false and Margin 20, the outer 20 rows of pixels on each side of the
  ''' original image are skipped. With IgnoreBorder true, the same 20 rows are counted inward from
  ''' the detected border instead.
  ''' </summary>
  <SettingsItem("0", "The number of rows of pixels to ignore on the edges (top, left, right and bottom) of the image. If IgnoreBorder is False, this margin applies to the sides of the original image. If IgnoreBorder is True, this margin is applied to the sides of the page, inside the detected border. Range: 0 = Margin = 2,147,483,647 Typical value: 0")> _
  <Description("The number of rows of pixels to ignore on the edges (top, left, right and bottom) of the image. If IgnoreBorder is False, this margin applies to the sides of the original image. If IgnoreBorder is True, this margin is applied to the sides of the page, inside the detected border. Range: 0 = Margin = 2,147,483,647 Typical value: 0"), Category("Scanning.Duplex")> _
  Public Overridable Property DuplexScanning_Margin() As Integer
    Get
      ' The margin is converted on each read, and the default of 0 means no edge rows are skipped.
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DuplexScanning_Margin")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      Me(htSettingsKeys("DuplexScanning_Margin")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' The stated range starts at 1, unlike GapFill and Margin, which start at 0. For example, at the
  ''' default of 10, a mark 8 pixels wide and 6 tall is ignored, while a 12 by 12 mark counts toward
  ''' the page being non-blank.
  ''' </summary>
  <SettingsItem("10", "Minimum width or height of a black object considered non-blank. Set it higher to ignore larger objects (causing more pages to be considered blank) or lower to notice smaller objects (causing more pages to be considered non-blank.) Range: 1 = MinObjectDimension = 2,147,483,647 Typical value: 10")> _
  <Description("Minimum width or height of a black object considered non-blank. Set it higher to ignore larger objects (causing more pages to be considered blank) or lower to notice smaller objects (causing more pages to be considered non-blank.) Range: 1 = MinObjectDimension = 2,147,483,647 Typical value: 10"), Category("Scanning.Duplex")> _
  Public Overridable Property DuplexScanning_MinObjectDimension() As Integer
    Get
      ' The getter returns the stored minimum as converted by CIntFromObj. Raising the value makes
      ' more pages count as blank, and lowering it makes fewer count as blank.
      Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("DuplexScanning_MinObjectDimension")).SettingValue)
    End Get
    Set(ByVal value As Integer)
      Me(htSettingsKeys("DuplexScanning_MinObjectDimension")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

  ''' <summary>
  ''' This setting is empty by default and is filed under the CreditCard category. It names an
  ''' e-check provider and is stored and returned as plain text.
  ''' </summary>
  <SettingsItem("", "ECheck Provider used by Benchmark to process truncated checks.")> _
  <Description("ECheck Provider used by Benchmark to process truncated checks."), Category("CreditCard")> _
  Public Overridable Property ECheckProvider() As String
    Get
      ' The provider name comes back exactly as stored through GetString with "" as the fallback.
      Return ElvaRo.StringUtils.GetString(Me(htSettingsKeys("ECheckProvider")).SettingValue, "")
    End Get
    Set(ByVal value As String)
      ' Writing passes the value through GetString with the same "" fallback as every other setter
      ' in this class.
      Me(htSettingsKeys("ECheckProvider")).SettingValue = ElvaRo.StringUtils.GetString(value, "")
    End Set
  End Property

#End Region

End Class
