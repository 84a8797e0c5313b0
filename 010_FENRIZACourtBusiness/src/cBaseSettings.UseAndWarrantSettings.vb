' Exposes a block of typed application settings, covering case updates, e-mail, appeals, warrants
' and web options, as overridable properties of the partial settings collection cBaseSettings.
' Every property follows the same path: its own name, written as a string literal, is looked up in
' htSettingsKeys, and that key selects a cSetting from the collection through Me.Item. Getters
' convert the stored SettingValue with CBoolFromObj, CIntFromObj or GetString, depending on the
' property type. Setters always write back text through GetString, so each setting is kept as a
' string whatever its declared type. The attributes on each property give its default text,
' description and grouping category.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo.Conversion
Imports ElvaRo.StringUtils

Partial Public MustInherit Class cBaseSettings
    Inherits FENRIZABaseClassCollection(Of cSetting)

#Region " Property Helpers "

#End Region 'Property Helpers

#Region " Public Properties"

    ''' <summary>
    ''' Each setting carries three attributes. SettingsItem holds the default value as text,
    ''' followed by a description. The System.ComponentModel Description and Category attributes
    ''' repeat that text and give a dotted group name such as "Case" or "Case.Parties", which
    ''' designers such as a property grid read. The default here is "False", so this cross-case
    ''' custody update stays off unless the setting is changed.
    ''' </summary>
    <SettingsItem("False", "Indicates if the custody location should be updated on all cases with the same defendant PartyID when the Custody Location is changed from within a case.")> _
     <System.ComponentModel.Description("Indicates if the custody location should be updated on all cases with the same defendant PartyID when the Custody Location is changed from within a case.")> _
     <System.ComponentModel.Category("Case")> _
    Public Overridable Property UpdateCustodyLocationOnAllDefendantCases() As Boolean
        Get
            ' The string literal must match, character for character, the key registered in
            ' htSettingsKeys for this setting. The getter has no check or fallback of its own, so
            ' if the property is renamed without changing the literal, the lookup no longer
            ' matches. The resolved cSetting's SettingValue goes through CBoolFromObj to produce
            ' the Boolean.
            Return CBoolFromObj(Me.Item(htSettingsKeys("UpdateCustodyLocationOnAllDefendantCases")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' The setter writes the text form of the Boolean into the same cSetting object the
            ' getter reads. The change shows up on the next read of the property, but nothing in
            ' this setter saves it or raises a notification.
            Me.Item(htSettingsKeys("UpdateCustodyLocationOnAllDefendantCases")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This setting is filed under the "Documents" category rather than "Case", and it defaults to
    ''' "False".
    ''' </summary>
    <SettingsItem("False", "Enable or disable updating the docket date to the finalize date.")> _
     <System.ComponentModel.Description("Enable or disable updating the docket date to the finalize date.")> _
     <System.ComponentModel.Category("Documents")> _
    Public Overridable Property UpdateDocketDateForFinalizedDocs() As Boolean
        Get
            ' It uses the same key-lookup and Boolean conversion as every Boolean getter in this
            ' block. Only the literal key differs.
            Return CBoolFromObj(Me.Item(htSettingsKeys("UpdateDocketDateForFinalizedDocs")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UpdateDocketDateForFinalizedDocs")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default is "False", so the docket date is left as it was when a pending case is
    ''' accepted, unless this setting is turned on.
    ''' </summary>
    <SettingsItem("False", "Indicates if the docket date should be updated to the current date when accepting a pending case.")> _
     <System.ComponentModel.Description("Indicates if the docket date should be updated to the current date when accepting a pending case.")> _
     <System.ComponentModel.Category("Case")> _
    Public Overridable Property UpdateDocketDateOnNewCaseAcceptance() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UpdateDocketDateOnNewCaseAcceptance")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UpdateDocketDateOnNewCaseAcceptance")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This is one of the few Boolean settings here whose default is "True". Out of the box,
    ''' choosing a case party address spreads to the other cases the user has rights to, as the
    ''' description explains.
    ''' </summary>
    <SettingsItem("True", "Indicates if the selection of an address as the case party address will update other cases the user has rights to.  If True, then when a party address is made the case party address, all other cases the user has rights to will use the selected address as the case party address.  If False then the case party address will only apply to the current case.")> _
     <System.ComponentModel.Description("Indicates if the selection of an address as the case party address will update other cases the user has rights to.  If True, then when a party address is made the case party address, all other cases the user has rights to will use the selected address as the case party address.  If False then the case party address will only apply to the current case.")> _
     <System.ComponentModel.Category("Case.Parties")> _
    Public Overridable Property UpdateOtherCasePartyAddresses() As Boolean
        Get
            ' The value is read fresh from the collection on every access. It is not cached, so a
            ' change made through the setter takes effect on the next read.
            Return CBoolFromObj(Me.Item(htSettingsKeys("UpdateOtherCasePartyAddresses")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UpdateOtherCasePartyAddresses")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This setting is filed under the nested category "Case.Marriage" and defaults to "False".
    ''' </summary>
    <SettingsItem("False", "Indicates if values entered on marriage license applications should be upper cased.")> _
     <System.ComponentModel.Description("Indicates if values entered on marriage license applications should be upper cased.")> _
     <System.ComponentModel.Category("Case.Marriage")> _
    Public Overridable Property UpperCaseMarriageLicenseFields() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UpperCaseMarriageLicenseFields")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UpperCaseMarriageLicenseFields")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This setting is filed under "Appeals" and defaults to "False", so volumes keep Roman
    ''' numerals unless it is switched on.
    ''' </summary>
    <SettingsItem("False", "Flag to indicate to use Arabic numbers on volumes instead of Roman numerals")> _
     <System.ComponentModel.Description("Flag to indicate to use Arabic numbers on volumes instead of Roman numerals")> _
     <System.ComponentModel.Category("Appeals")> _
    Public Overridable Property UseArabicNumbersForVolumes() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseArabicNumbersForVolumes")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseArabicNumbersForVolumes")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The attribute arguments are split over two lines with an explicit "_" continuation. The
    ''' doubled quotes inside the literal produce plain quote marks in the description text. The
    ''' default is "True", so attorney-code lookup is on by default.
    ''' </summary>
    <SettingsItem("True", _
    "Controls attorney lookup behavior when creating a new case. When enabled, typing an attorney party code into the ""Attorney"" column of a case party grid item will automatically look the attorney party up by the entered code. When disabled, typing into the field will initiate a party search with the typed text in the ""Last or Business Name"" search field.")> _
     <System.ComponentModel.Description("Controls attorney lookup behavior when creating a new case. When enabled, typing an attorney party code into the ""Attorney"" column of a case party grid item will automatically look the attorney party up by the entered code. When disabled, typing into the field will initiate a party search with the typed text in the ""Last or Business Name"" search field.")> _
     <System.ComponentModel.Category("Case.NewCase")> _
    Public Overridable Property UseAttorneyCodeInNewCase() As Boolean
        Get
            ' The key literal must stay identical to the property name entry in htSettingsKeys.
            ' The default text and the description live only in the attribute above.
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseAttorneyCodeInNewCase")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseAttorneyCodeInNewCase")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This flag picks between the application's own e-mail screen and the alternative, and it
    ''' defaults to "False". It shares the "E-Mail" category with three other settings in this
    ''' block.
    ''' </summary>
    <SettingsItem("False", "Controls whether the application uses Benchmark's own email client screen when sending emails.")> _
     <System.ComponentModel.Description("Controls whether the application uses Benchmark's own email client screen when sending emails.")> _
     <System.ComponentModel.Category("E-Mail")> _
    Public Overridable Property UseBenchmarkEmail() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseBenchmarkEmail")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseBenchmarkEmail")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default literal here is lowercase "false", unlike most neighbouring Boolean defaults.
    ''' The value is still read through CBoolFromObj like every other flag in this block.
    ''' </summary>
    <SettingsItem("false", "Determines if statutes available by court type are determined by CourtTypeStatutes.")> _
     <System.ComponentModel.Description("Determines if statutes available by court type are determined by CourtTypeStatutes.")> _
     <System.ComponentModel.Category("Case.Charges")> _
    Public Overridable Property UseCourtTypeStatutes() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseCourtTypeStatutes")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseCourtTypeStatutes")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This flag defaults to "False". It only affects how an attachment is named when a docket is
    ''' added to an e-mail.
    ''' </summary>
    <SettingsItem("False", "Indicates if the docket text should be used as the file name when adding a docket as an email attachment")> _
     <System.ComponentModel.Description("Indicates if the docket text should be used as the file name when adding a docket as an email attachment")> _
     <System.ComponentModel.Category("E-Mail")> _
    Public Overridable Property UseDocketTextAsAttachmentName() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseDocketTextAsAttachmentName")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseDocketTextAsAttachmentName")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This flag is one of the "E-Mail" settings and defaults to "False", so documents are attached
    ''' directly by default.
    ''' </summary>
    <SettingsItem("False", "Use embedded link with email body instead of attaching documents directly")> _
     <System.ComponentModel.Description("Use embedded link with email body instead of attaching documents directly")> _
     <System.ComponentModel.Category("E-Mail")> _
    Public Overridable Property UseEmbeddedDocumentLinkWithinEmailBody() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseEmbeddedDocumentLinkWithinEmailBody")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseEmbeddedDocumentLinkWithinEmailBody")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' These attribute arguments use implicit line continuation after the open parenthesis and
    ''' comma, with no "_". The default is lowercase "false".
    ''' </summary>
    <SettingsItem("false",
                  "Control whether new case filings use the current date or the portal submission date for the case open date when accepted.")> _
     <System.ComponentModel.Description(
         "Control whether new case filings use the current date or the portal submission date for the case open date when accepted.")> _
     <System.ComponentModel.Category("Efiling")> _
    Public Overridable Property UseFACCSubmissionDate() As Boolean
        Get
            ' The key "UseFACCSubmissionDate" is used exactly as written. Any rename has to be
            ' mirrored in htSettingsKeys.
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseFACCSubmissionDate")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseFACCSubmissionDate")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This setting is filed under the nested category "TCATS.Queries", and its description names a
    ''' table column. It defaults to "False".
    ''' </summary>
    <SettingsItem("False", _
    "Control whether TCATS flags are updated using tblFieldDefault.SendToTCATS configuration")> _
     <System.ComponentModel.Description("Control whether TCATS flags are updated using tblFieldDefault.SendToTCATS configuration")> _
     <System.ComponentModel.Category("TCATS.Queries")> _
    Public Overridable Property UseFieldDefaultSendToTCATS() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseFieldDefaultSendToTCATS")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseFieldDefaultSendToTCATS")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This setting belongs to the "CaseDockets" category and defaults to "False".
    ''' </summary>
    <SettingsItem("False", "Use internal web service to get image for docket")> _
     <System.ComponentModel.Description("Use internal web service to get image for docket")> _
     <System.ComponentModel.Category("CaseDockets")> _
    Public Overridable Property UseImageWebService() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseImageWebService")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseImageWebService")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This setting is filed under "Security.LDAP" and defaults to "False". Its attributes start in
    ''' the same column as the property, which is only indentation and has no effect.
    ''' </summary>
    <SettingsItem("False", "Determine whether or not to use LDAP authentication")> _
    <System.ComponentModel.Description("Determine whether or not to use LDAP authentication")> _
    <System.ComponentModel.Category("Security.LDAP")> _
    Public Overridable Property UseLDAP() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseLDAP")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseLDAP")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This flag chooses between the interop route and MAPI for sending e-mail. It defaults to
    ''' "False", which selects MAPI according to the description.
    ''' </summary>
    <SettingsItem("False", "Indicates if application should use Outlook Interop to e-mail, or MAPI.  If True, then application will use Outlook Interop, if False then will use MAPI to send e-mail.")> _
     <System.ComponentModel.Description("Indicates if application should use Outlook Interop to e-mail, or MAPI.  If True, then application will use Outlook Interop, if False then will use MAPI to send e-mail.")> _
     <System.ComponentModel.Category("E-Mail")> _
    Public Overridable Property UseOutlookEMail() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseOutlookEMail")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseOutlookEMail")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The description spells out the table and relationship value involved. This property only
    ''' stores and returns the flag, defaulting to "False".
    ''' </summary>
    <SettingsItem("False", "Flag to indicate whether or not to use the CaseStyle of the case where CaseID = ChildCaseID from tblRelatedCase where ParentCaseID = target CaseID and Relationship = 'PARENT CASE'")> _
     <System.ComponentModel.Description("Flag to indicate whether or not to use the CaseStyle of the case where CaseID = ChildCaseID from tblRelatedCase where ParentCaseID = target CaseID and Relationship = 'PARENT CASE'")> _
     <System.ComponentModel.Category("General")> _
    Public Overridable Property UseParentCaseStyle() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseParentCaseStyle")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseParentCaseStyle")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default is "True", so payment plans are enabled unless this setting is turned off.
    ''' </summary>
    <SettingsItem("True", "Boolean describing whether or not a county will use payment plans.")> _
     <System.ComponentModel.Description("Boolean describing whether or not a county will use payment plans.")> _
     <System.ComponentModel.Category("PaymentPlans")> _
    Public Overridable Property UsePaymentPlans() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UsePaymentPlans")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UsePaymentPlans")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This "Appeals" flag defaults to "False", so original images are sent with the appeal by
    ''' default.
    ''' </summary>
    <SettingsItem("False", "Flag to indicate that Redacted images should be sent with the appeal rather than Original images.")> _
     <System.ComponentModel.Description("Flag to indicate that Redacted images should be sent with the appeal rather than Original images.")> _
     <System.ComponentModel.Category("Appeals")> _
    Public Overridable Property UseRedactedImages() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseRedactedImages")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseRedactedImages")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This is a String setting, so the getter passes SettingValue through GetString and does no
    ''' Boolean or Integer conversion. The default text "5280" is returned as text, exactly as
    ''' stored.
    ''' </summary>
    <SettingsItem("5280", "username for the credit card service")> _
    <System.ComponentModel.Description("username for the credit card service")> _
    <System.ComponentModel.Category("CreditCard")> _
    Public Overridable Property Username() As String
        Get
            ' Reads and writes both go through GetString. The stored text and the returned value
            ' therefore have the same form.
            Return GetString(Me.Item(htSettingsKeys("Username")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("Username")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default is "True", so the standard Windows printer dialog is used for docket images
    ''' unless this setting is changed.
    ''' </summary>
    <SettingsItem("True", _
    "Indicates if the standard windows printer dialog should be used when printing docket images, or if the custom Benchmark printer dialog should be used")> _
     <System.ComponentModel.Description("Indicates if the standard windows printer dialog should be used when printing docket images, or if the custom Benchmark printer dialog should be used")> _
    <System.ComponentModel.Category("CaseDockets")> _
    Public Overridable Property UseWindowsPrinterDialog() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("UseWindowsPrinterDialog")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("UseWindowsPrinterDialog")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default is a full user-facing sentence and is returned unchanged as a String. Editing
    ''' the default changes the message shown under the e-mail input pop-up.
    ''' </summary>
    <SettingsItem("If you do not provide an email address, please check back in 3 business days.", "Message displayed at the bottom of the email input pop up.")> _
     <System.ComponentModel.Description("Message displayed at the bottom of the email input pop up.")> _
     <System.ComponentModel.Category("Web")> _
    Public Overridable Property ViewOnRequestNoEmailMessage() As String
        Get
            ' The getter only converts the text with GetString. It does no formatting or
            ' placeholder substitution.
            Return GetString(Me.Item(htSettingsKeys("ViewOnRequestNoEmailMessage")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("ViewOnRequestNoEmailMessage")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This "eRecord" flag defaults to "True", so the window is shown when recording from a list
    ''' action.
    ''' </summary>
    <SettingsItem("True", "Determine whether or not to display the erecord window when recording from a list action")> _
     <System.ComponentModel.Description("Determine whether or not to display the erecord window when recording from a list action")> _
    <System.ComponentModel.Category("eRecord")> _
    Public Overridable Property VisibleERecord() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("VisibleERecord")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("VisibleERecord")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default is empty text, so the body is blank until it is configured. This setting pairs
    ''' with VORSubject below under "Email.VOR".
    ''' </summary>
    <SettingsItem("", "Email body for a VOR notification")> _
     <System.ComponentModel.Description("Email body for a VOR notification")> _
     <System.ComponentModel.Category("Email.VOR")> _
    Public Overridable Property VORBody() As String
        Get
            ' The getter returns the configured body text unchanged apart from the GetString
            ' conversion.
            Return GetString(Me.Item(htSettingsKeys("VORBody")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("VORBody")).SettingValue = GetString(Value)
        End Set
    End Property


    ''' <summary>
    ''' The default subject text is "Requested Documents". This setting shares the "Email.VOR"
    ''' category with VORBody.
    ''' </summary>
    <SettingsItem("Requested Documents", "Subject for a VOR notification")> _
     <System.ComponentModel.Description("Subject for a VOR notification")> _
     <System.ComponentModel.Category("Email.VOR")> _
    Public Overridable Property VORSubject() As String
        Get
            Return GetString(Me.Item(htSettingsKeys("VORSubject")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("VORSubject")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This flag opens the "API.Warrants" group and defaults to lowercase "false". That means
    ''' automatic saving in the warrant editor unless the setting is switched on.
    ''' </summary>
    <SettingsItem("false", "Control whether the UI item for editing warrants automatically saves or if it requires a manual save process.")> _
     <System.ComponentModel.Description("Control whether the UI item for editing warrants automatically saves or if it requires a manual save process.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantManualSaveControl() As Boolean
        Get
            Return CBoolFromObj(Me.Item(htSettingsKeys("WarrantManualSaveControl")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("WarrantManualSaveControl")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default format marks its placeholder with double braces, {{WarrantNumber}}.
    ''' WarrantStatusStampFormat further down uses single braces, so keep each format in its own
    ''' brace style when editing.
    ''' </summary>
    <SettingsItem("Warrant # {{WarrantNumber}}", "The format of the warrant number stamp.")> _
     <System.ComponentModel.Description("The format of the warrant number stamp.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantNumberStampFormat() As String
        Get
            Return GetString(Me.Item(htSettingsKeys("WarrantNumberStampFormat")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("WarrantNumberStampFormat")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This is an Integer setting. The setter turns the number into text with GetString, and the
    ''' getter converts it back with CIntFromObj, so a stored 28 is held as text and returned as 28.
    ''' </summary>
    <SettingsItem("28", "The X-coordinate for the warrant number stamp.")> _
     <System.ComponentModel.Description("The X-coordinate for the warrant number stamp.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantNumberStampXLoc() As Integer
        Get
            ' CIntFromObj produces the Integer from the stored text. Together with the Y
            ' coordinate below, this positions the warrant number stamp.
            Return CIntFromObj(Me.Item(htSettingsKeys("WarrantNumberStampXLoc")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Me.Item(htSettingsKeys("WarrantNumberStampXLoc")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The Y coordinate defaults to "28", the same as the X coordinate, and round-trips through
    ''' text in the same way.
    ''' </summary>
    <SettingsItem("28", "The Y-coordinate for the warrant number stamp.")> _
     <System.ComponentModel.Description("The Y-coordinate for the warrant number stamp.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantNumberStampYLoc() As Integer
        Get
            Return CIntFromObj(Me.Item(htSettingsKeys("WarrantNumberStampYLoc")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Me.Item(htSettingsKeys("WarrantNumberStampYLoc")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The font name is stored and returned as plain text, defaulting to "Times New Roman". The
    ''' deeper indentation of these attribute lines has no effect.
    ''' </summary>
    <SettingsItem("Times New Roman", "The font to be used when applying applicable a diagonal status stamp to warrant documents.")> _
         <System.ComponentModel.Description("The font to be used when applying applicable a diagonal status stamp to warrant documents.")> _
        <System.ComponentModel.Category("API.Warrants")> _
        Public Overridable Property WarrantStatusStampFont() As String
        Get
            Return GetString(Me.Item(htSettingsKeys("WarrantStatusStampFont")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("WarrantStatusStampFont")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The font size is an Integer that round-trips through text, with a default of "72". It
    ''' applies to the diagonal status stamp, not to the warrant number stamp.
    ''' </summary>
    <SettingsItem("72", "The font size to use for a diagonal warrant status stamp.")> _
     <System.ComponentModel.Description("The font size to use for a diagonal warrant status stamp.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantStatusStampFontSize() As Integer
        Get
            ' CIntFromObj turns the stored text back into the size value, so a stored "72" reads
            ' as 72.
            Return CIntFromObj(Me.Item(htSettingsKeys("WarrantStatusStampFontSize")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Me.Item(htSettingsKeys("WarrantStatusStampFontSize")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default text holds three single-brace tokens: ExecuteStatusDescription,
    ''' ModifyUserDisplayName and ModifyDate. This property only stores and returns the template and
    ''' does not fill in the tokens.
    ''' </summary>
    <SettingsItem("{ExecuteStatusDescription} by {ModifyUserDisplayName} - Date: {ModifyDate}", "The format of the diagonal warrant status stamp text.")> _
     <System.ComponentModel.Description("The format of the diagonal warrant status stamp text.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantStatusStampFormat() As String
        Get
            Return GetString(Me.Item(htSettingsKeys("WarrantStatusStampFormat")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("WarrantStatusStampFormat")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The list of status codes is held as one comma-delimited String that defaults to empty. The
    ''' property returns the whole text as stored, with no splitting, trimming or validation.
    ''' </summary>
    <SettingsItem("", "A comma-delimited list of warrant status codes that should be diagonally stamped on warrant documents.")> _
     <System.ComponentModel.Description("A comma-delimited list of warrant status codes that should be diagonally stamped on warrant documents.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantStatusToStamp() As String
        Get
            Return GetString(Me.Item(htSettingsKeys("WarrantStatusToStamp")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("WarrantStatusToStamp")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Like WarrantStatusToStamp, this is a single text value that may hold one status or a
    ''' comma-separated list. The property returns it unsplit.
    ''' </summary>
    <SettingsItem("", "The status, or comma-separated list of statuses, that should not trigger the VendorReceived flag to reset.")> _
     <System.ComponentModel.Description("The status, or comma-separated list of statuses, that should not trigger the VendorReceived flag to reset.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantStatusToSuppressVendorFlag() As String
        Get
            Return GetString(Me.Item(htSettingsKeys("WarrantStatusToSuppressVendorFlag")).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("WarrantStatusToSuppressVendorFlag")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default is empty text. This format is described as accompanying the status stamp
    ''' configured by the settings above.
    ''' </summary>
    <SettingsItem("", "The format for the user certification stamp paired with status stampings.")> _
    <System.ComponentModel.Description("The format for the user certification stamp paired with status stampings.")> _
    <System.ComponentModel.Category("API.Warrants")> _
    Public Overridable Property WarrantUserCertifyStampFormat() As String
        Get
            ' The extra parentheses around the SettingValue expression do not change the result.
            ' The value still comes from GetString, as in the other String getters.
            Return GetString((Me.Item(htSettingsKeys("WarrantUserCertifyStampFormat")).SettingValue))
        End Get
        Set(ByVal Value As String)
            Me.Item(htSettingsKeys("WarrantUserCertifyStampFormat")).SettingValue = GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This "Web" flag defaults to "False", so no watermark is added to signatures unless it is
    ''' switched on.
    ''' </summary>
    <SettingsItem("False", "Add a watermark to signatures on the web")> _
     <System.ComponentModel.Description("Add a watermark to signatures on the web")> _
    <System.ComponentModel.Category("Web")> _
    Public Overridable Property WebAddSignatureWatermark() As Boolean
        Get
            ' It uses the same Boolean read path as the other flags: key lookup, then cSetting,
            ' then SettingValue, then CBoolFromObj.
            Return CBoolFromObj(Me.Item(htSettingsKeys("WebAddSignatureWatermark")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(htSettingsKeys("WebAddSignatureWatermark")).SettingValue = GetString(Value)
        End Set
    End Property

#End Region

End Class
