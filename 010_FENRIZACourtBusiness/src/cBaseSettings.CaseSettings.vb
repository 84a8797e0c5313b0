Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo.Conversion

Partial Public MustInherit Class cBaseSettings
	Inherits FENRIZABaseClassCollection(Of FENRIZA.Court.Business.cSetting)

    ''' <summary>
    ''' SettingsItem carries the default value and the description. ComponentModel.Description and
    ''' Category repeat that text for the Windows Forms PropertyGrid, so edit both attributes
    ''' together or the grid and the stored description drift apart.
    ''' </summary>
    <SettingsItem("False", "Exclude cases on probation.")> _
    <ComponentModel.Description("Exclude cases on probation.")> _
    <ComponentModel.Category("BenchmarkCreditCardService")> _
    Public Overridable Property BCCSExcludeProbation() As Boolean
        Get
            ' Each setting is kept as text in SettingValue and converted on every read, so the
            ' stored text must stay parseable as the property's type. The key literal is separate
            ' from the property name, so renaming one without the other breaks the lookup.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("BCCSExcludeProbation")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean is written back in the same string form that the getter parses. It is
            ' not held as a Boolean between a set and the next read.
            MyBase.Item(htSettingsKeys("BCCSExcludeProbation")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' This minimum applies only when the case has no payment plan and BCCSAllowPartialPayment is
    ''' true for the court type. The amount round-trips through text and CDecFromObj, so the stored
    ''' string must parse back as a Decimal.
    ''' </summary>
    <SettingsItem("0", "Indicates what the minimum partial payment amount is if a case is not on a payment plan and the court type BCCSAllowPartialPayment = true")> _
    <ComponentModel.Description("Indicates what the minimum partial payment amount is if a case is not on a payment plan and the court type BCCSAllowPartialPayment = true")> _
    <ComponentModel.Category("BenchmarkCreditCardService")> _
    Public Overridable Property BCCSMinimumPartialPaymentAmount() As System.Decimal
        Get
            ' With the stored default "0" this read returns 0. A stored "25.50" comes back as
            ' 25.50 once CDecFromObj parses the text held in SettingValue.
            Return CDecFromObj(MyBase.Item(htSettingsKeys("BCCSMinimumPartialPaymentAmount")).SettingValue)
        End Get
        Set(ByVal Value As Decimal)
            ' The Decimal is written as text that CDecFromObj must read back, so a value set here
            ' is only as exact as that string round trip.
            MyBase.Item(htSettingsKeys("BCCSMinimumPartialPaymentAmount")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The SettingsItem default here is empty text even though the property is Integer. What a read
    ''' returns before any value is stored therefore depends on how CIntFromObj converts empty text.
    ''' </summary>
    <SettingsItem("", "UserAutoLoginCode to pass in Benchmark Web URL to auto-authenticate a secure user.  Primarily used for CCIS users.")> _
    <ComponentModel.Description("UserAutoLoginCode to pass in Benchmark Web URL to auto-authenticate a secure user.  Primarily used for CCIS users.")> _
    <ComponentModel.Category("Web")> _
    Public Overridable Property BenchmarkWebCCISAutoLoginCode() As Integer
        Get
            ' The literal name goes to htSettingsKeys, and the result picks the cSetting out of
            ' the base collection. That setting's SettingValue is what CIntFromObj converts. The
            ' property is Overridable, so a derived settings class can replace this read.
            Return CIntFromObj(MyBase.Item(htSettingsKeys("BenchmarkWebCCISAutoLoginCode")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            ' An Integer such as 4711 is written as the text "4711". The getter parses that text
            ' back with CIntFromObj.
            MyBase.Item(htSettingsKeys("BenchmarkWebCCISAutoLoginCode")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The value is parsed with CIntFromObj and names a tblParty row by its PartyID, so that row
    ''' must exist in the database the web application uses.
    ''' </summary>
    <SettingsItem("100002446", "PartyID of the tblParty record that benchmark web will use to make database changes")> _
    <ComponentModel.Description("PartyID of the tblParty record that benchmark web will use to make database changes")> _
    <ComponentModel.Category("Web")> _
    Public Overridable Property BenchmarkWebPartyID() As Integer
        Get
            ' With the default "100002446", CIntFromObj yields 100002446. Because the property is
            ' Integer, the largest PartyID it can carry is 2,147,483,647.
            Return CIntFromObj(MyBase.Item(htSettingsKeys("BenchmarkWebPartyID")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            ' Setting a new PartyID changes the SettingValue text of the cSetting held in this
            ' collection. The next read of BenchmarkWebPartyID parses that new text, not a cached
            ' Integer.
            MyBase.Item(htSettingsKeys("BenchmarkWebPartyID")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The category text "Web.Urls" differs from "Web", so the PropertyGrid lists this setting
    ''' under its own heading, apart from the other web settings in this file.
    ''' </summary>
    <SettingsItem("http://vendorsite.example/CourtCaseWeb", "Public web address for court case web (Required for FACC Export)")> _
    <ComponentModel.Description("Public web address for court case web (Required for FACC Export)")> _
    <ComponentModel.Category("Web.Urls")> _
    Public Overridable Property BenchmarkWebUrl() As String
        Get
            ' String settings go through GetString on both read and write. The getter therefore
            ' never returns the raw SettingValue object.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("BenchmarkWebUrl")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' The setter stores whatever text it is given. Nothing here checks that the value is a
            ' well-formed address or that it can be reached.
            MyBase.Item(htSettingsKeys("BenchmarkWebUrl")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' This help setting ships with prompt wording, while the Agency, SAO and Warrant help settings
    ''' below default to empty text.
    ''' </summary>
    <SettingsItem("Enter the Booking Number", "Help text for the Booking Number Search on the web application")> _
    <ComponentModel.Description("Help text for the Booking Number Search on the web application")> _
    <ComponentModel.Category("Web")> _
    Public Overridable Property BookingNumberSearchHelp() As String
        Get
            ' Help text is returned as stored with no parsing step, so an edited value shows up on
            ' the very next read.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("BookingNumberSearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' Writing goes through GetString like every other setter here, so string and typed
            ' settings are all kept in the same SettingValue text field.
            MyBase.Item(htSettingsKeys("BookingNumberSearchHelp")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' Under both values the ViewEditPrivateNote right is still needed. With the default True, a
    ''' fresh setup grants access on that right alone, and storing False can only narrow access by
    ''' adding the sharing requirement.
    ''' </summary>
    <SettingsItem("True", "If True, access to private notes is only controlled by the user having the right ViewEditPrivateNote. If False, access to private notes still requires the right ViewEditPrivateNote, but also requires the note to be shared with the user. In either setting scenario, users still have access to their own notes.")> _
    <ComponentModel.Description("If True, access to private notes is only controlled by the user having the right ViewEditPrivateNote. If False, access to private notes still requires the right ViewEditPrivateNote, but also requires the note to be shared with the user. In either setting scenario, users still have access to their own notes.")> _
    <ComponentModel.Category("Case.Notes")> _
    Public Overridable Property BypassSharingCheckForPrivateNotes() As Boolean
        Get
            ' CBoolFromObj turns the stored "True" or "False" text back into a Boolean on every
            ' read.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("BypassSharingCheckForPrivateNotes")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean written here becomes text that CBoolFromObj must accept on the next read,
            ' so the two conversions have to stay matched.
            MyBase.Item(htSettingsKeys("BypassSharingCheckForPrivateNotes")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The default is True, so bond amounts for related charges are calculated unless a court
    ''' stores False.
    ''' </summary>
    <SettingsItem("True", "Flag to Calculate Bond Amount for Related Charges")> _
    <ComponentModel.Description("Flag to Calculate Bond Amount for Related Charges")> _
    <ComponentModel.Category("Case.Bonds")> _
    Public Overridable Property CalculateActiveBondAmount() As Boolean
        Get
            ' The bond flag is read fresh from SettingValue each time, so a change made through
            ' the setter is seen by the next caller with no reload step.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CalculateActiveBondAmount")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' The setter is the only path shown that changes this flag, and it stores the Boolean
            ' as text in the same cSetting the getter reads.
            MyBase.Item(htSettingsKeys("CalculateActiveBondAmount")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' Only 0 (original DocketDate, which also keeps the record's create date) and 1 (current date)
    ''' have a meaning. The setter accepts any integer, so callers must keep to those two values.
    ''' </summary>
    <SettingsItem("0", "Valid entries are 0 = original date and  1 = current date.  The consolidated case dockets will use either the original DocketDate or the current date depending upon this setting.  If original date is selected, the createdate date of the record will also be preserved.")> _
    <ComponentModel.Description("Valid entries are 0 = original date and  1 = current date.  The consolidated case dockets will use either the original DocketDate or the current date depending upon this setting.  If original date is selected, the createdate date of the record will also be preserved.")> _
    <ComponentModel.Category("Case.Consolidation")> _
    Public Overridable Property CaseConsolidationDocketDateDefault() As Integer
        Get
            ' The getter does not clamp the value. A stored "1" returns 1, and a stored "2" would
            ' also come back as 2, leaving callers to handle values outside 0 and 1.
            Return CIntFromObj(MyBase.Item(htSettingsKeys("CaseConsolidationDocketDateDefault")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is written as text without a range check, so keeping to 0 or 1 is up to
            ' the caller.
            MyBase.Item(htSettingsKeys("CaseConsolidationDocketDateDefault")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' This setting and the three CaseDocketShow settings after it all default to False, so each
    ''' optional docket field stays hidden until a court turns it on.
    ''' </summary>
    <SettingsItem("False", "Shows the fields to that capture who indexed the docket and attached it to the case during batch scanning/docketing.")> _
    <ComponentModel.Description("Shows the fields to that capture who indexed the docket and attached it to the case during batch scanning/docketing.")> _
    <ComponentModel.Category("CaseDockets")> _
    Public Overridable Property CaseDocketShowAssignedInfo() As Boolean
        Get
            ' Like the other CaseDockets flags, this reads the stored text and converts it with
            ' CBoolFromObj. Nothing here ties the flag to any other setting.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CaseDocketShowAssignedInfo")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored as text under its own key, independent of the other three docket
            ' display flags.
            MyBase.Item(htSettingsKeys("CaseDocketShowAssignedInfo")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' Doubled quote marks inside the attribute strings are how VB writes a literal quote, so the
    ''' stored description shows Docket Code in quotes.
    ''' </summary>
    <SettingsItem("False", "Show/hide a field named ""Docket Code"" that displays the corresponding Docket Code of the Docket Text.")> _
    <ComponentModel.Description("Show/hide a field named ""Docket Code"" that displays the corresponding Docket Code of the Docket Text.")> _
    <ComponentModel.Category("CaseDockets")> _
    Public Overridable Property CaseDocketShowDocketCode() As Boolean
        Get
            ' Reads go through htSettingsKeys with this exact literal. A misspelled key here would
            ' look up a different or missing entry rather than this flag.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CaseDocketShowDocketCode")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Item(htSettingsKeys("CaseDocketShowDocketCode")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' Defaults to False like the other docket display flags, with the same doubled-quote escaping
    ''' in its description text.
    ''' </summary>
    <SettingsItem("False", "Show/hide a field named ""Filed By"" to capture who filed the actual document.")> _
    <ComponentModel.Description("Show/hide a field named ""Filed By"" to capture who filed the actual document.")> _
    <ComponentModel.Category("CaseDockets")> _
    Public Overridable Property CaseDocketShowFiledByUser() As Boolean
        Get
            ' Returns the Filed By display flag by parsing the stored text each time it is read.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CaseDocketShowFiledByUser")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Item(htSettingsKeys("CaseDocketShowFiledByUser")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The ScanBatchID field is controlled by this flag alone and defaults to hidden.
    ''' </summary>
    <SettingsItem("False", "Show/hide a field named ""ScanBatchID"" that displays the corresponding ScanBatchID of the Docket.")> _
    <ComponentModel.Description("Show/hide a field named ""ScanBatchID"" that displays the corresponding ScanBatchID of the Docket.")> _
    <ComponentModel.Category("CaseDockets")> _
    Public Overridable Property CaseDocketShowScanBatchID() As Boolean
        Get
            ' Same read pattern as the other CaseDockets flags: key lookup, then CBoolFromObj on
            ' SettingValue.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CaseDocketShowScanBatchID")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Item(htSettingsKeys("CaseDocketShowScanBatchID")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The category "CaseEvents" keeps this recorder switch apart from the CaseDockets flags in the
    ''' PropertyGrid, though it is read and written in the same way.
    ''' </summary>
    <SettingsItem("False", "Enable Audio Recorder for Case Events")> _
    <ComponentModel.Description("Enable Audio Recorder for Case Events")> _
    <ComponentModel.Category("CaseEvents")> _
    Public Overridable Property CaseEventRecorderEnabled() As Boolean
        Get
            ' Defaults to False, so the recorder is off unless "True" is stored for this key.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CaseEventRecorderEnabled")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Item(htSettingsKeys("CaseEventRecorderEnabled")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' Unlike BookingNumberSearchHelp, this help text defaults to empty text, and reads return that
    ''' empty string until a value is stored.
    ''' </summary>
    <SettingsItem("", "Help text for the Agency Case Number Search on the web application")> _
    <ComponentModel.Description("Help text for the Agency Case Number Search on the web application")> _
    <ComponentModel.Category("Web")> _
    Public Overridable Property CaseNumberAgencySearchHelp() As String
        Get
            ' The agency help text is returned through GetString, so callers receive a String
            ' rather than the raw SettingValue object.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CaseNumberAgencySearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            MyBase.Item(htSettingsKeys("CaseNumberAgencySearchHelp")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The "No Longer Used" category only changes where the PropertyGrid lists this setting. Its
    ''' getter and setter still read and write the stored value like any other setting.
    ''' </summary>
    <SettingsItem("<year><seq><casetype>", "The case number format used in the county")> _
    <ComponentModel.Description("The case number format used in the county")> _
    <ComponentModel.Category("No Longer Used")> _
    Public Overridable Property CaseNumberFormat() As String
        Get
            ' The format placeholder text is returned exactly as stored. Nothing here expands the
            ' angle-bracket tokens.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CaseNumberFormat")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' Writing keeps the value under its key even though the category marks it as no longer
            ' used, so existing stored rows still resolve.
            MyBase.Item(htSettingsKeys("CaseNumberFormat")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' In this pattern, year is either two digits or four digits beginning with 19 or 20. The
    ''' sequence is one to six digits, and only spaces or tabs may sit between the parts. For
    ''' example, "2004 TR 000123" gives year 2004, casetype TR and seq 000123, and "04TR123" gives
    ''' year 04, casetype TR and seq 123. The pattern is not anchored, so it can also match inside
    ''' longer text.
    ''' </summary>
    <SettingsItem("(?<year>((\d\d)|((19|20)\d\d)))[ \t]*?(?<casetype>[a-zA-Z]+)[ \t]*?(?<seq>\d{1,6})", "The regular expression for case number search field")> _
    <ComponentModel.Description("The regular expression for case number search field")> _
    <ComponentModel.Category("No Longer Used")> _
    Public Overridable Property CaseNumberRegEx() As String
        Get
            ' Year tries two digits first and falls back to the four-digit form. In "1999CV42",
            ' year first takes "19", then fails at "9", then retries as "1999", giving casetype CV
            ' and seq 42. Because seq stops at six digits and nothing is anchored, "2004 TR
            ' 0001234" matches with seq 000123 and the final 4 left outside.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CaseNumberRegEx")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' The setter stores any text. Nothing here compiles or checks the pattern, so an
            ' invalid expression is not caught when it is saved.
            MyBase.Item(htSettingsKeys("CaseNumberRegEx")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The SAO help text defaults to empty text, like the agency and warrant help settings in the
    ''' Web category.
    ''' </summary>
    <SettingsItem("", "Help text for the SAO Case Number Search on the web application")> _
    <ComponentModel.Description("Help text for the SAO Case Number Search on the web application")> _
    <ComponentModel.Category("Web")> _
    Public Overridable Property CaseNumberSAOSearchHelp() As String
        Get
            ' The value is returned as plain text for display and is not used in any matching
            ' here.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CaseNumberSAOSearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            MyBase.Item(htSettingsKeys("CaseNumberSAOSearchHelp")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The default help text describes the same year, case type and six-digit sequence layout that
    ''' the CaseNumberRegEx pattern parses.
    ''' </summary>
    <SettingsItem("Case Number must be in formay Year Case Type Six digit number like (2004 TR 000123)", "Help text for the Case Number Search on the web application")> _
    <ComponentModel.Description("Help text for the Case Number Search on the web application")> _
    <ComponentModel.Category("Web")> _
    Public Overridable Property CaseNumberSearchHelp() As String
        Get
            ' If the CaseNumberRegEx pattern is changed, this default wording no longer describes
            ' the accepted input, so the two settings should be edited together.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CaseNumberSearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' The help text is stored verbatim, including any typing in the default wording, since
            ' GetString does no rewriting that is visible here.
            MyBase.Item(htSettingsKeys("CaseNumberSearchHelp")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The warrant search help text defaults to empty text.
    ''' </summary>
    <SettingsItem("", "Help text for the Warrant Number Search on the web application")> _
    <ComponentModel.Description("Help text for the Warrant Number Search on the web application")> _
    <ComponentModel.Category("Web")> _
    Public Overridable Property CaseNumberWarrantSearchHelp() As String
        Get
            ' The warrant help is read the same way as the other help texts: key lookup, then
            ' GetString on SettingValue.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CaseNumberWarrantSearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            MyBase.Item(htSettingsKeys("CaseNumberWarrantSearchHelp")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The category is "Parties", while the next setting uses "Case.Parties", so the PropertyGrid
    ''' shows these two under different headings.
    ''' </summary>
    <SettingsItem("False", "Automatically hide deactivated attorneys from cases if a county does not want to see the old attorneys on the case")> _
    <ComponentModel.Description("Automatically hide deactivated attorneys from cases if a county does not want to see the old attorneys on the case")> _
    <ComponentModel.Category("Parties")> _
    Public Overridable Property CasePartiesShowInactiveAttorneys() As Boolean
        Get
            ' The stored text defaults to "False" and is converted with CBoolFromObj on each read.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CasePartiesShowInactiveAttorneys")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Item(htSettingsKeys("CasePartiesShowInactiveAttorneys")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' With the default "Appointed", the screen keeps its usual word. Storing other text makes this
    ''' getter return that replacement.
    ''' </summary>
    <SettingsItem("Appointed", "Ability to change the word ""Appointed"" from the attorney section of the Case Parties screen.")> _
    <ComponentModel.Description("Ability to change the word ""Appointed"" from the attorney section of the Case Parties screen.")> _
    <ComponentModel.Category("Case.Parties")> _
    Public Overridable Property CasePartyAttorneyAppointedText() As String
        Get
            ' The replacement label is returned as stored, so an empty stored value yields empty
            ' label text.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CasePartyAttorneyAppointedText")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            MyBase.Item(htSettingsKeys("CasePartyAttorneyAppointedText")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The whole grid layout is stored as one XML string. The default is empty, so any reader of
    ''' this value must handle an empty layout.
    ''' </summary>
    <SettingsItem("", "XML Containing Case Search Grid Layout Information")> _
    <ComponentModel.Description("XML Containing Case Search Grid Layout Information")> _
    <ComponentModel.Category("General.Layout")> _
    Public Overridable Property CaseSearchGridLayout() As String
        Get
            ' This getter hands back the raw XML text. Nothing here parses or checks it, so a
            ' malformed layout surfaces only in the code that loads it.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CaseSearchGridLayout")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' Saving a layout replaces the whole stored string in one write. No single column or
            ' part of the grid is updated on its own.
            MyBase.Item(htSettingsKeys("CaseSearchGridLayout")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' This default is False, and the PropertyGrid lists the setting under "Case.Search".
    ''' </summary>
    <SettingsItem("False", "Either show a single box or multiple boxes on the Case Number Search Screen.")> _
    <ComponentModel.Description("Either show a single box or multiple boxes on the Case Number Search Screen.")> _
    <ComponentModel.Category("Case.Search")> _
    Public Overridable Property CaseSearchSingleCaseNumberEntry() As Boolean
        Get
            ' Read through CBoolFromObj like the other Boolean switches, so the stored text must
            ' stay "True" or "False".
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CaseSearchSingleCaseNumberEntry")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Item(htSettingsKeys("CaseSearchSingleCaseNumberEntry")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The Decimal type allows fractional sizes such as 8.5 as well as whole sizes like the default
    ''' of 8.
    ''' </summary>
    <SettingsItem("8", "Font size in case style tab")> _
    <ComponentModel.Description("Font size in case style tab")> _
    <ComponentModel.Category("General")> _
    Public Overridable Property CaseTabFontSize() As System.Decimal
        Get
            ' The default text "8" parses to 8, and a stored "9.5" returns 9.5 through
            ' CDecFromObj.
            Return CDecFromObj(MyBase.Item(htSettingsKeys("CaseTabFontSize")).SettingValue)
        End Get
        Set(ByVal Value As Decimal)
            ' The font size is written back as Decimal text, which the getter must parse again on
            ' each read.
            MyBase.Item(htSettingsKeys("CaseTabFontSize")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The valid values are 0 None, 1 Simple and 2 Complexed, and the default is 1. The setter
    ''' accepts any integer, so callers must keep values outside 0 to 2 out.
    ''' </summary>
    <SettingsItem("1", "Enumeration: 0 = None:1 = Simple: 2 = Complexed")> _
    <ComponentModel.Description("Enumeration: 0 = None:1 = Simple: 2 = Complexed")> _
    <ComponentModel.Category("CaseTracker")> _
    Public Overridable Property CaseTrackerEnabled() As Integer
        Get
            ' Treat the result as a level from 0 to 2, not as a Boolean. The default "1" returns
            ' 1, meaning Simple, and only 0 means None.
            Return CIntFromObj(MyBase.Item(htSettingsKeys("CaseTrackerEnabled")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is stored as text, so 3 or -1 would be saved and later returned
            ' unchanged.
            MyBase.Item(htSettingsKeys("CaseTrackerEnabled")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' Defaults to False. The description and the category "Case.General.Civil" limit this header
    ''' option to civil cases.
    ''' </summary>
    <SettingsItem("False", "Show the case type code and description in the general screen header for civil cases")> _
    <ComponentModel.Description("Show the case type code and description in the general screen header for civil cases")> _
    <ComponentModel.Category("Case.General.Civil")> _
    Public Overridable Property CaseTypeCodeAndDescriptionInGeneralScreen() As Boolean
        Get
            ' The header flag is parsed from text on every read, like the other Boolean settings.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CaseTypeCodeAndDescriptionInGeneralScreen")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Item(htSettingsKeys("CaseTypeCodeAndDescriptionInGeneralScreen")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The default is the label the description says this setting replaces. Leaving the default in
    ''' place keeps the original checkbox wording on the Cashier screen.
    ''' </summary>
    <SettingsItem("Partial Payment Fee", "Used to change the verbiage from ‘Partial Payment Fee’ to ‘{Any Desired Text Here}’ on checkbox through Cashier screen.")> _
    <ComponentModel.Description("Used to change the verbiage from ‘Partial Payment Fee’ to ‘{Any Desired Text Here}’ on checkbox through Cashier screen.")> _
    <ComponentModel.Category("Cashiering")> _
    Public Overridable Property CashierPartialPaymentFeeOptionText() As String
        Get
            ' The label text is returned as stored. Empty stored text would give an empty checkbox
            ' caption.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CashierPartialPaymentFeeOptionText")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' Only the wording is stored here. The checkbox's behavior on the Cashier screen is
            ' not set by this value.
            MyBase.Item(htSettingsKeys("CashierPartialPaymentFeeOptionText")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The default is True. Out of the box, a case with outstanding restitution has only its
    ''' restitution fees cashiered, even when other fees are also outstanding.
    ''' </summary>
    <SettingsItem("True", "When set to true, cashiering a case with a restitution fee that has amount outstanding > 0 will only cashier the restitution fee(s) regardless of how many fees have amounts outstanding.")> _
    <ComponentModel.Description("When set to true, cashiering a case with a restitution fee that has amount outstanding > 0 will only cashier the restitution fee(s) regardless of how many fees have amounts outstanding.")> _
    <ComponentModel.Category("Financial.Transaction")> _
    Public Overridable Property CashierRestitutionAlone() As Boolean
        Get
            ' CBoolFromObj reads the default "True" as True, so restitution-only cashiering is in
            ' effect until "False" is stored.
            Return CBoolFromObj(MyBase.Item(htSettingsKeys("CashierRestitutionAlone")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' Writing False lets cashiering cover other outstanding fees along with restitution,
            ' as the description sets out.
            MyBase.Item(htSettingsKeys("CashierRestitutionAlone")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The numeric suffix is part of the lookup key string, so it must be kept exactly when the
    ''' property or its key literal is referenced.
    ''' </summary>
    <SettingsItem("", "CCIS Role Mapping to tblRole for Attorney General, Dept of Children and Family")> _
    <ComponentModel.Description("CCIS Role Mapping to tblRole for Attorney General, Dept of Children and Family")> _
    <ComponentModel.Category("CCIS.RoleMapping")> _
    Public Overridable Property CCISRoleMappingAttorneyGeneral_11() As String
        Get
            ' All six CCISRoleMapping settings in this file are Strings with empty defaults. The
            ' mapping is kept as text, not as a numeric role id.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingAttorneyGeneral_11")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' The mapping text is stored as given. Nothing here checks that it names an existing
            ' tblRole entry.
            MyBase.Item(htSettingsKeys("CCISRoleMappingAttorneyGeneral_11")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    <SettingsItem("", "CCIS Role Mapping to tbRole for Attorney of Record")> _
    <ComponentModel.Description("CCIS Role Mapping to tbRole for Attorney of Record")> _
    <ComponentModel.Category("CCIS.RoleMapping")> _
    Public Overridable Property CCISRoleMappingAttorneyOfRecord_5() As String
        Get
            ' The key literal carries the _5 suffix and must match the property name exactly for
            ' the lookup to find this setting.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingAttorneyOfRecord_5")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' The attorney-of-record mapping is written through the same GetString path as every
            ' other String setting.
            MyBase.Item(htSettingsKeys("CCISRoleMappingAttorneyOfRecord_5")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The _13 suffix is part of both the property name and the key literal.
    ''' </summary>
    <SettingsItem("", "CCIS Role Mapping to tblRole for Commercial Purchasers of Bulk Records")> _
    <ComponentModel.Description("CCIS Role Mapping to tblRole for Commercial Purchasers of Bulk Records")> _
    <ComponentModel.Category("CCIS.RoleMapping")> _
    Public Overridable Property CCISRoleMappingBulkRecords_13() As String
        Get
            ' Reads return the stored mapping text for bulk-record purchasers. By default that is
            ' empty text.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingBulkRecords_13")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            MyBase.Item(htSettingsKeys("CCISRoleMappingBulkRecords_13")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The clerk mapping uses the key suffix _3. The suffixes across these settings are not
    ''' sequential, so each literal must be copied exactly.
    ''' </summary>
    <SettingsItem("", "CCIS Role Mapping to tbRole for Clerk Personnel")> _
    <ComponentModel.Description("CCIS Role Mapping to tbRole for Clerk Personnel")> _
    <ComponentModel.Category("CCIS.RoleMapping")> _
    Public Overridable Property CCISRoleMappingClerk_3() As String
        Get
            ' Returns the clerk role mapping as plain text from SettingValue.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingClerk_3")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            MyBase.Item(htSettingsKeys("CCISRoleMappingClerk_3")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' The court personnel mapping uses the _2 suffix in both its name and its key.
    ''' </summary>
    <SettingsItem("", "CCIS Role Mapping to tbRole for Court Personnel")> _
    <ComponentModel.Description("CCIS Role Mapping to tbRole for Court Personnel")> _
    <ComponentModel.Category("CCIS.RoleMapping")> _
    Public Overridable Property CCISRoleMappingCourt_2() As String
        Get
            ' As with the other mappings, the value is read as text through GetString.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingCourt_2")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            MyBase.Item(htSettingsKeys("CCISRoleMappingCourt_2")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	
    ''' <summary>
    ''' This is the government mapping, with the _8 suffix and an empty default like the other role
    ''' mappings.
    ''' </summary>
    <SettingsItem("", "CCIS Role Mapping to tbRole for General Government and Constitutional Officers")> _
    <ComponentModel.Description("CCIS Role Mapping to tbRole for General Government and Constitutional Officers")> _
    <ComponentModel.Category("CCIS.RoleMapping")> _
    Public Overridable Property CCISRoleMappingGovernment_8() As String
        Get
            ' Returns the stored government role mapping text, converted with GetString.
            Return ElvaRo.StringUtils.GetString(MyBase.Item(htSettingsKeys("CCISRoleMappingGovernment_8")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' The setter writes under the key "CCISRoleMappingGovernment_8". Changing the property
            ' name without changing this literal would leave the key unchanged.
            MyBase.Item(htSettingsKeys("CCISRoleMappingGovernment_8")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
	

End Class
