' Exposes named configuration entries from the settings collection as typed, overridable
' properties. Each getter turns the property's key string into a collection key through
' htSettingsKeys, takes the cSetting from Item, and converts its text SettingValue with
' CIntFromObj, CBoolFromObj, CDecFromObj, CDateFromObj or GetString. Each setter turns the typed
' value back into text with GetString before storing it, so every value lives as text in the
' shared collection and goes through formatting and parsing between a write and the next read.
' SettingsItem pairs each entry with a value in the same text form the getter parses, and
' Description and Category from System.ComponentModel label and group the property in designers
' and property grids.
Imports System.CodeDom.Compiler
Imports System.Xml
Imports System.ComponentModel
Imports FENRIZA.Interfaces
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Collections
Imports ElvaRo
Imports ElvaRo.CoreUtility
Imports FENRIZA.BusinessManagers


Partial Public MustInherit Class cBaseSettings
	Inherits FENRIZABaseClassCollection(Of cSetting)

#Region "cSettings Properties"
  
  ''' <summary>
  ''' The key literal "MaximumTabCount" is repeated in both accessors and must match the name
  ''' registered in htSettingsKeys exactly. Renaming the property does not rename the key, so both
  ''' strings and the registration must change together. The seed "0" reads back as 0, which the
  ''' description treats as unlimited, so callers that compare an open-tab count against this value
  ''' must test for zero first.
  ''' </summary>
  <SettingsItem("0", "The maximum number of tabs and UI items that can be open at the same time. A value of 0 is treated as unlimited.")> _
  <Description("The maximum number of tabs and UI items that can be open at the same time. A value of 0 is treated as unlimited.")> _
  <Category("General")> _
  Public Overridable Property MaximumTabCount() As Integer
      Get
            ' Reading takes two lookups: htSettingsKeys maps the name to the collection key, then
            ' Item returns the cSetting whose SettingValue holds the text that CIntFromObj turns
            ' into an Integer.
            Return CIntFromObj(Item(htSettingsKeys("MaximumTabCount")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            ' The Integer is stored as text through GetString, in the form CIntFromObj reads back.
            ' For example, setting 5 stores "5" and the next read returns 5.
            Item(htSettingsKeys("MaximumTabCount")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The seed "12" reads back as 12. Nothing here bounds the score, so any range rule belongs to
  ''' the party-matching code that reads it.
  ''' </summary>
  <SettingsItem("12", "Sets the minimum score that the API uses when searching for a matching party")> _
  <Description("Sets the minimum score that the API uses when searching for a matching party")> _
  <Category("API.PartyMatch")> _
  Public Overridable Property MinimumPartyMatchScore() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("MinimumPartyMatchScore")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("MinimumPartyMatchScore")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The value is a plain Integer, not an enum, so a setter can store codes other than 1 and 2.
  ''' Readers decide how to treat any other value.
  ''' </summary>
  <SettingsItem("1", "Enumeration that describes what casedocket items should be in the record for any appeal after the first.  1 = Send Full record with every appeal, 2 = Send only new items with subsequent appeals.")> _
  <Description("Enumeration that describes what casedocket items should be in the record for any appeal after the first.  1 = Send Full record with every appeal, 2 = Send only new items with subsequent appeals.")> _
  <Category("Appeals")> _
  Public Overridable Property MultiAppealIndexType() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("MultiAppealIndexType")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("MultiAppealIndexType")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Boolean entries hold text such as "False" and read it back through CBoolFromObj, so this flag
  ''' reads as False until it is changed.
  ''' </summary>
  <SettingsItem("False", "Allows or disallows the ability to scan multiple documents to the same object.")> _
  <Description("Allows or disallows the ability to scan multiple documents to the same object.")> _
  <Category("Documents")> _
  Public Overridable Property MultiDocuments() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("MultiDocuments")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' True is stored in the text form GetString produces for a Boolean, and CBoolFromObj
            ' reads that text back as True on the next get.
            Item(htSettingsKeys("MultiDocuments")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Uses the same text-backed Boolean pattern as MultiDocuments. The seed "False" selects the
  ''' first-active-process behavior.
  ''' </summary>
  <SettingsItem("False", "When enabled, the active process flasher reflects multiple case process action statuses. When disabled, the flasher reflects the first active process on the case.")> _
  <Description("When enabled, the active process flasher reflects multiple case process action statuses. When disabled, the flasher reflects the first active process on the case.")> _
  <Category("Case")> _
  Public Overridable Property MultipleActiveProcessFlasher() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("MultipleActiveProcessFlasher")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys("MultipleActiveProcessFlasher")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Stored independently of NonRecallableBondAmount, even though that entry's description ties it
  ''' to municipal courts. The class does not link the two values.
  ''' </summary>
  <SettingsItem("False", "Determines whether Benchmark should act like a municipal system.")> _
  <Description("Determines whether Benchmark should act like a municipal system.")> _
  <Category("Case")> _
  Public Overridable Property MuniSystem() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("MuniSystem")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys("MuniSystem")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' String entries pass through GetString on both read and write with an empty-string fallback
  ''' argument. The stored text is returned as is, without trimming or validation.
  ''' </summary>
  <SettingsItem("Enter Name (Last, First)", "Help text for the Name Search on the web application")> _
  <Description("Help text for the Name Search on the web application")> _
  <Category("Web")> _
  Public Overridable Property NameSearchHelp() As String
      Get
            Return GetString(Item(htSettingsKeys("NameSearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("NameSearchHelp")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Per its description, this flag also depends on UseOpenCaseJudge on the court type. That second
  ''' condition is not checked here, so the getter returns this flag alone and the caller must
  ''' combine both.
  ''' </summary>
  <SettingsItem("False", "If this setting is true and UseOpenCaseJudge is true on the court type, then new cases are assigned to the judge from the defendant's previous case.")> _
  <Description("If this setting is true and UseOpenCaseJudge is true on the court type, then new cases are assigned to the judge from the defendant's previous case.")> _
  <Category("Case.NewCase")> _
  Public Overridable Property NewCaseAssignPreviousJudge() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("NewCaseAssignPreviousJudge")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys("NewCaseAssignPreviousJudge")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Changing this value only switches which entry workflow readers choose. No other setting in
  ''' this class changes with it.
  ''' </summary>
  <SettingsItem("False", "Controls case event creation workflow during case initiation. When enabled, users may rapidly enter and tab through the case event fields to match to available event blocks. When disabled, users are able to enter applicable details and select appropriate blocks through event calendar controls.")> _
  <Description("Controls case event creation workflow during case initiation. When enabled, users may rapidly enter and tab through the case event fields to match to available event blocks. When disabled, users are able to enter applicable details and select appropriate blocks through event calendar controls.")> _
  <Category("Case.NewCase")> _
  Public Overridable Property NewCaseQuickEventEntry() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("NewCaseQuickEventEntry")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys("NewCaseQuickEventEntry")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The code is an Integer with no range check. Values other than 0 and 1 are stored and returned
  ''' unchanged.
  ''' </summary>
  <SettingsItem("0", "Indicator for which new case form to use.  0 = Original, 1 = Simple")> _
  <Description("Indicator for which new case form to use.  0 = Original, 1 = Simple")> _
  <Category("General")> _
  Public Overridable Property NewCaseStyle() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("NewCaseStyle")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("NewCaseStyle")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Decimal entries round-trip through text: the seed "0.00" is read by CDecFromObj as zero, and a
  ''' written amount is stored as the text GetString makes of it.
  ''' </summary>
  <SettingsItem("0.00", "Setting to indicate what a non-recallable bond amount should default to.  This is primarily used for municipal court systems.")> _
  <Description("Setting to indicate what a non-recallable bond amount should default to.  This is primarily used for municipal court systems.")> _
  <Category("Case.Bonds")> _
  Public Overridable Property NonRecallableBondAmount() As Decimal
      Get
            Return CDecFromObj(Item(htSettingsKeys("NonRecallableBondAmount")).SettingValue)
        End Get
        Set(ByVal Value As Decimal)
            Item(htSettingsKeys("NonRecallableBondAmount")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The seed "1" reads back as 1. The count of searches already made is tracked elsewhere, and
  ''' only the threshold lives here.
  ''' </summary>
  <SettingsItem("1", "The number of searches that can be performed on the web before a captcha is required.")> _
  <Description("The number of searches that can be performed on the web before a captcha is required.")> _
  <Category("Web")> _
  Public Overridable Property NumberSearchesBeforeCaptcha() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("NumberSearchesBeforeCaptcha")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("NumberSearchesBeforeCaptcha")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Follows the same pattern as NameSearchHelp: help text is returned exactly as stored.
  ''' </summary>
  <SettingsItem("Enter the OBTS Number", "Help text for the OBTS Number Search on the web application")> _
  <Description("Help text for the OBTS Number Search on the web application")> _
  <Category("Web")> _
  Public Overridable Property OBTSNumberSearchHelp() As String
      Get
            Return GetString(Item(htSettingsKeys("OBTSNumberSearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("OBTSNumberSearchHelp")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The value is kept as plain text in the same collection as every other entry. It is returned
  ''' without parsing, so callers that open a connection must handle an unset value themselves.
  ''' </summary>
  <SettingsItem("", "Connection string to OCR database")> _
  <Description("Connection string to OCR database")> _
  <Category("Web")> _
  Public Overridable Property OCRDatabaseConnectionString() As String
      Get
            Return GetString(Item(htSettingsKeys("OCRDatabaseConnectionString")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("OCRDatabaseConnectionString")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Stored separately from OCRDatabaseConnectionString. Nothing here derives one from the other or
  ''' checks that they agree.
  ''' </summary>
  <SettingsItem("", "OCR database location")> _
  <Description("OCR database location")> _
  <Category("Web")> _
  Public Overridable Property OCRDatabaseName() As String
      Get
            Return GetString(Item(htSettingsKeys("OCRDatabaseName")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("OCRDatabaseName")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Grouped under Redaction, unlike the two OCR database entries above under Web, so it appears in
  ''' a different section of a categorized property grid.
  ''' </summary>
  <SettingsItem("", "Redaction service ocr xml location")> _
  <Description("Redaction service ocr xml location")> _
  <Category("Redaction")> _
  Public Overridable Property OCRXMLPath() As String
      Get
            Return GetString(Item(htSettingsKeys("OCRXMLPath")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("OCRXMLPath")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The only Date entry in this group. It is written with GetString and read with CDateFromObj, so
  ''' a value set and then read back depends on both helpers agreeing on the date's text format.
  ''' </summary>
  <SettingsItem("", "The last run date for the OnBase import data.")> _
  <Description("The last run date for the OnBase import data.")> _
  <Category("Imports.CheckReconciliation")> _
  Public Overridable Property OnBaseImportDate() As Date
      Get
            ' CDateFromObj alone turns the stored text into a Date. No default date is supplied
            ' here.
            Return CDateFromObj(Item(htSettingsKeys("OnBaseImportDate")).SettingValue)
        End Get
        Set(ByVal Value As Date)
            Item(htSettingsKeys("OnBaseImportDate")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Stored and returned as a String rather than a TimeSpan, so the hh:mm:ss format is not checked
  ''' here. A caller that parses it, for instance with TimeSpan.Parse, gets ten seconds from
  ''' "00:00:10".
  ''' </summary>
  <SettingsItem("00:00:00", "The polling interval to check for other active users in a case. Format as hh:mm:ss. Example: 00:00:10 = ten seconds.")> _
  <Description("The polling interval to check for other active users in a case. Format as hh:mm:ss. Example: 00:00:10 = ten seconds.")> _
  <Category("Case")> _
  Public Overridable Property OtherUsersInCaseInterval() As String
      Get
            Return GetString(Item(htSettingsKeys("OtherUsersInCaseInterval")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("OtherUsersInCaseInterval")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Only the threshold lives here. With the seed read as 5, an overage of 4.99 falls below it and
  ''' is kept, while exactly 5.00 is refunded, so the boundary value itself goes to refund.
  ''' </summary>
  <SettingsItem("5.00", "The amount under which the county will keep (book to an overage account).  example: if OverageAmount is $5.00, then the county will keep an overage of $4.99 and will refund an overage of $5.00")> _
  <Description("The amount under which the county will keep (book to an overage account).  example: if OverageAmount is $5.00, then the county will keep an overage of $4.99 and will refund an overage of $5.00")> _
  <Category("Financial.Overage")> _
  Public Overridable Property OverageAmount() As Decimal
      Get
            Return CDecFromObj(Item(htSettingsKeys("OverageAmount")).SettingValue)
        End Get
        Set(ByVal Value As Decimal)
            Item(htSettingsKeys("OverageAmount")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The address is free text with no format check. Whatever is stored replaces the designated
  ''' recipients for readers that honor it.
  ''' </summary>
  <SettingsItem("", "Override emails to send to the given address. If empty, emails will send to designated addresses.")> _
  <Description("Override emails to send to the given address. If empty, emails will send to designated addresses.")> _
  <Category("Email")> _
  Public Overridable Property OverrideEmailToAddress() As String
      Get
            Return GetString(Item(htSettingsKeys("OverrideEmailToAddress")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("OverrideEmailToAddress")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The seed "1000" reads back as 1000. By the description's rule, a 2,500-page record would break
  ''' into parts of 1000, 1000 and 500 pages.
  ''' </summary>
  <SettingsItem("1000", "Controls where (at how many pages) the Appeals files will be broken into separate Word documents.")> _
  <Description("Controls where (at how many pages) the Appeals files will be broken into separate Word documents.")> _
  <Category("Appeals")> _
  Public Overridable Property PagesPerAppealsWordDocument() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("PagesPerAppealsWordDocument")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("PagesPerAppealsWordDocument")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Filed under CreditCard, not Security.Password. This is the credit card service credential, not
  ''' a rule for user passwords, and it goes through the same text path as every other entry.
  ''' </summary>
  <SettingsItem("CREDIT_CARD_PASSWORD_PLACEHOLDER", "password for the credit card service")> _
  <Description("password for the credit card service")> _
  <Category("CreditCard")> _
  Public Overridable Property Password() As String
      Get
            Return GetString(Item(htSettingsKeys("Password")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("Password")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The letter, digit and special-character flags and the two length limits are separate entries.
  ''' Nothing in this class keeps them consistent with PasswordRegEx, which enforces its own rules.
  ''' </summary>
  <SettingsItem("True", "Determines whether or not a digit is required in the password.")> _
  <Description("Determines whether or not a digit is required in the password.")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordDigitRequired() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("PasswordDigitRequired")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys("PasswordDigitRequired")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' For example, a value of 3 means a new password must differ from the last three, and 0 turns
  ''' the check off. Negative values are not rejected here.
  ''' </summary>
  <SettingsItem("0", "Determines if a new password cannot match the last X passwords used. A zero value will disable this setting")> _
  <Description("Determines if a new password cannot match the last X passwords used. A zero value will disable this setting")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordDuplicateControlCount() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("PasswordDuplicateControlCount")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("PasswordDuplicateControlCount")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' For example, 90 means ninety days. Because 0 disables expiry, readers must test for zero
  ''' before adding this count to a password change date.
  ''' </summary>
  <SettingsItem("0", "Determines the number of days it takes for a password to expire. A zero value will disable this setting")> _
  <Description("Determines the number of days it takes for a password to expire. A zero value will disable this setting")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordExpiredDays() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("PasswordExpiredDays")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("PasswordExpiredDays")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  <SettingsItem("True", "Determines whether or not a letter is required in the password.")> _
  <Description("Determines whether or not a letter is required in the password.")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordLetterRequired() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("PasswordLetterRequired")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys("PasswordLetterRequired")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The seeds are 50 here and 1 for the minimum. Neither setter checks that the minimum stays at
  ''' or below the maximum.
  ''' </summary>
  <SettingsItem("50", "Determines the maximum number of password characters required")> _
  <Description("Determines the maximum number of password characters required")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordMaximumLength() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("PasswordMaximumLength")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("PasswordMaximumLength")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' With the seed of 1, a single-character password satisfies this entry, although the seed
  ''' PasswordRegEx still demands at least six characters.
  ''' </summary>
  <SettingsItem("1", "Determines the minimum number of password characters required")> _
  <Description("Determines the minimum number of password characters required")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordMinimumLength() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("PasswordMinimumLength")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("PasswordMinimumLength")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The seed pattern has three lookaheads. The first anchors the total length between 6 and 15,
  ''' the second needs a digit, and the third needs an ASCII letter; then .* consumes the rest. For
  ''' example, "court1" passes, "court" fails on length and on digit, and "1234567" fails for lack
  ''' of a letter.
  ''' </summary>
  <SettingsItem("^(?=.{6,15}$)(?=.*\d)(?=.*[a-zA-Z]).*$", "The regular expression for field Password.")> _
  <Description("The regular expression for field Password.")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordRegEx() As String
      Get
            Return GetString(Item(htSettingsKeys("PasswordRegEx")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("PasswordRegEx")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The message describes the seed regular expression. If PasswordRegEx is changed, this text must
  ''' be edited separately to stay accurate.
  ''' </summary>
  <SettingsItem("Password must be from 6-15 characters long and contain at least one number and one alpha character.", "The friendly message to display password security requirements.")> _
  <Description("The friendly message to display password security requirements.")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordSecurityRequirement() As String
      Get
            Return GetString(Item(htSettingsKeys("PasswordSecurityRequirement")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys("PasswordSecurityRequirement")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The seed "False" reads as False, and the seed PasswordRegEx has no special-character lookahead
  ''' either, so neither rule demands one by default.
  ''' </summary>
  <SettingsItem("False", "Determines whether or not password requires to have a special character.")> _
  <Description("Determines whether or not password requires to have a special character.")> _
  <Category("Security.Password")> _
  Public Overridable Property PasswordSpecialCharacterRequired() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("PasswordSpecialCharacterRequired")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys("PasswordSpecialCharacterRequired")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The description is built by concatenating Chr results between literal pieces. Because
  ''' attribute arguments must be constant expressions, the concatenation is evaluated at compile
  ''' time. The method code itself is an unchecked Integer.
  ''' </summary>
  <SettingsItem("0", "Enumeration to denote which payment method should be used when applying money to disbursements in the cashier screen.  Valid Values are "+CHR(48)+" = ORIGINAL,"+CHR(49)+" = PRORATA, "+CHR(50)+" = Disburse Across Fees Based On Priority")> _
  <Description("Enumeration to denote which payment method should be used when applying money to disbursements in the cashier screen.  Valid Values are "+CHR(48)+" = ORIGINAL,"+CHR(49)+" = PRORATA, "+CHR(50)+" = Disburse Across Fees Based On Priority")> _
  <Category("Cashiering")> _
  Public Overridable Property PaymentMethod() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("PaymentMethod")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("PaymentMethod")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The seed "0" reads as zero months. Whoever builds a new plan decides what a zero default
  ''' means.
  ''' </summary>
  <SettingsItem("0", "Default number of months to use in the creation of a new payment plan")> _
  <Description("Default number of months to use in the creation of a new payment plan")> _
  <Category("PaymentPlans")> _
  Public Overridable Property PaymentPlan_DefaultMonths() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("PaymentPlan_DefaultMonths")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Item(htSettingsKeys("PaymentPlan_DefaultMonths")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' A Decimal amount read by CDecFromObj. The seed "0" gives a zero default payment until it is
  ''' configured.
  ''' </summary>
  <SettingsItem("0", "Default monthly payment amount to use in the creation of a new payment plan")> _
  <Description("Default monthly payment amount to use in the creation of a new payment plan")> _
  <Category("PaymentPlans")> _
  Public Overridable Property PaymentPlan_DefaultPaymentAmount() As Decimal
      Get
            Return CDecFromObj(Item(htSettingsKeys("PaymentPlan_DefaultPaymentAmount")).SettingValue)
        End Get
        Set(ByVal Value As Decimal)
            Item(htSettingsKeys("PaymentPlan_DefaultPaymentAmount")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' A Boolean flag in the same text-backed pattern. The seed "False" leaves the case search
  ''' unfilled.
  ''' </summary>
  <SettingsItem("False", "Populate case search with current party when adding case to payment plans")> _
  <Description("Populate case search with current party when adding case to payment plans")> _
  <Category("PaymentPlans")> _
  Public Overridable Property PaymentPlanCaseSearchDefaultParty() As Boolean
      Get
            Return CBoolFromObj(Item(htSettingsKeys("PaymentPlanCaseSearchDefaultParty")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys("PaymentPlanCaseSearchDefaultParty")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' The seed ".11" has no leading zero and is read by CDecFromObj as 0.11, a fraction rather than
  ''' 11. Used as a simple multiplier on a 1,000 balance, it gives 110.
  ''' </summary>
  <SettingsItem(".11", "The decimal value of the interest rate used for payment plans.")> _
  <Description("The decimal value of the interest rate used for payment plans.")> _
  <Category("PaymentPlans")> _
  Public Overridable Property PaymentPlanInterestRate() As Decimal
      Get
            Return CDecFromObj(Item(htSettingsKeys("PaymentPlanInterestRate")).SettingValue)
        End Get
        Set(ByVal Value As Decimal)
            Item(htSettingsKeys("PaymentPlanInterestRate")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
  ''' <summary>
  ''' Four order codes, 0 through 3, are described, but the Integer is not range-checked, so any
  ''' other stored number reaches the payment code unchanged.
  ''' </summary>
  <SettingsItem("0", "0 - Default: Split across associated cases, 1 - Pay in order by oldest case to newest case, 2 - Pay in order by newest to oldest case, 3 - Pay in order by lowest balance case to highest balance case")> _
  <Description("0 - Default: Split across associated cases, 1 - Pay in order by oldest case to newest case, 2 - Pay in order by newest to oldest case, 3 - Pay in order by lowest balance case to highest balance case")> _
  <Category("PaymentPlans")> _
  Public Overridable Property PaymentPlanPaymentOrder() As Integer
      Get
            Return CIntFromObj(Item(htSettingsKeys("PaymentPlanPaymentOrder")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            ' As with every setter here, the value is stored as text through GetString, and the
            ' next read converts it back with CIntFromObj.
            Item(htSettingsKeys("PaymentPlanPaymentOrder")).SettingValue=GetString(Value, "")
        End Set
    End Property
    
#End Region

End Class
