' Exposes web, e-filing, payment, weapons-license, redaction and logging configuration as typed
' properties over a collection of cSetting rows, plus loaders and finders for those rows. Each
' property finds its row in two steps: htSettingsKeys turns the key text into a position, and
' Me.Item at that position yields the cSetting whose SettingValue is read or written. Getters
' convert the stored value through ElvaRo.Conversion or StringUtils.GetString, and setters always
' write it back through StringUtils.GetString. The LoadBy functions fill the collection from the
' database, and the GetBy functions only search rows already loaded. Both the rows and the
' htSettingsKeys entries must be in place before any property is read or set.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseSettings
    Inherits FENRIZABaseClassCollection(Of cSetting)

#Region " Class Level Declarations "

#End Region

#Region " Constructors "


#End Region

    ''' <summary>
    ''' SettingsItem carries the default text and help text for the setting, while Description and
    ''' Category come from System.ComponentModel and drive how the property is labelled and grouped
    ''' in a property grid. Every property below repeats this shape, so a new setting needs the
    ''' attribute triple, a key string and a matching htSettingsKeys entry.
    ''' </summary>
    <SettingsItem("false", "Attach case email documents instead of sending a link."), Description("Attach case email documents instead of sending a link."), Category("Web")> _
    Public Overridable Property WebCaseEmailAttachDocuments() As Boolean
        Get
            ' The key string must match the htSettingsKeys entry exactly. htSettingsKeys.Item
            ' returns a position, CInt turns it into an index, and Me.Item fetches the row, so a
            ' missing key or a position outside the loaded rows fails here rather than falling
            ' back to the attribute default.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WebCaseEmailAttachDocuments"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' The setter mirrors the getter's lookup and stores the Boolean as the text produced
            ' by StringUtils.GetString, so the next read parses that text back through
            ' CBoolFromObj.
            Me.Item(CInt(htSettingsKeys.Item("WebCaseEmailAttachDocuments"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The limit is a whole number of megabytes. With the default "5", the getter returns 5, and
    ''' any conversion to bytes is left to the caller.
    ''' </summary>
    <SettingsItem("5", "Attach case email documents combined size limit, in MB."), Description("Attach case email documents combined size limit, in MB."), Category("Web")> _
    Public Overridable Property WebCaseEmailAttachDocumentsSizeLimit() As Integer
        Get
            ' CIntFromObj turns the stored text into an Integer, so a value written as 5 by the
            ' setter is read back as 5.
            Return ElvaRo.Conversion.CIntFromObj(Me.Item(CInt(htSettingsKeys.Item("WebCaseEmailAttachDocumentsSizeLimit"))).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Me.Item(CInt(htSettingsKeys.Item("WebCaseEmailAttachDocumentsSizeLimit"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The attribute text calls this value a percentage, so the default "0" means no fee. Whether
    ''' 2.5 means two and a half percent or a fraction is decided by the caller, not here.
    ''' </summary>
    <SettingsItem("0", "Web efiling convinience fee percentage"), Description("Web efiling convinience fee percentage"), Category("Web.eFile")> _
    Public Overridable Property WebEfileConvinienceFee() As Decimal
        Get
            ' CDecFromObj keeps fractional amounts, so a stored "2.5" is read back as the Decimal
            ' 2.5 instead of being rounded as an Integer would be.
            Return ElvaRo.Conversion.CDecFromObj(Me.Item(CInt(htSettingsKeys.Item("WebEfileConvinienceFee"))).SettingValue)
        End Get
        Set(ByVal Value As Decimal)
            Me.Item(CInt(htSettingsKeys.Item("WebEfileConvinienceFee"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Although the text describes an amount, the property is a String with an empty default, so
    ''' callers must parse it themselves and handle the blank case as "no threshold configured".
    ''' </summary>
    <SettingsItem("", "Minimum amount that is required to start a new efile on the web"), Description("Minimum amount that is required to start a new efile on the web"), Category("Web.EFile")> _
    Public Overridable Property WebEFileEscrowMinimumThreshold() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebEFileEscrowMinimumThreshold"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebEFileEscrowMinimumThreshold"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This message pairs with WebEFileEscrowMinimumThreshold. Both are plain strings returned
    ''' exactly as stored, with an empty default.
    ''' </summary>
    <SettingsItem("", "Message to show when minimum is not met when creating a new efile"), Description("Message to show when minimum is not met when creating a new efile"), Category("Web.EFile")> _
    Public Overridable Property WebEFileEscrowMinimumThresholdMessage() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebEFileEscrowMinimumThresholdMessage"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebEFileEscrowMinimumThresholdMessage"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The body, footer and subject defaults are read and written as raw strings. No templating or
    ''' trimming happens in these accessors.
    ''' </summary>
    <SettingsItem("", "The default body (message) of emails sent from Benchmark Web."), Description("The default body (message) of emails sent from Benchmark Web."), Category("Web")> _
    Public Overridable Property WebEMailBodyDefault() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebEMailBodyDefault"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebEMailBodyDefault"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    <SettingsItem("", "The default footer of emails sent from Benchmark Web."), Description("The default footer of emails sent from Benchmark Web."), Category("Web")> _
    Public Overridable Property WebEMailFooterDefault() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebEMailFooterDefault"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebEMailFooterDefault"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default subject contains the double-brace tokens {{CaseNumber}} and {{CaseStyle}}. This
    ''' getter returns them untouched, so whatever sends the email must replace them.
    ''' </summary>
    <SettingsItem("SERVICE OF COURT DOCUMENT – {{CaseNumber}}, {{CaseStyle}}", "The default subject of emails sent from Benchmark Web."), Description("The default subject of emails sent from Benchmark Web."), Category("Web")> _
    Public Overridable Property WebEMailSubjectDefault() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebEMailSubjectDefault"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebEMailSubjectDefault"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The value is a comma-delimited list held as one string. Splitting and trimming the addresses
    ''' is up to the caller, and an empty value means no cc list.
    ''' </summary>
    <SettingsItem("", "Comma-delimited list of emails to cc court event notifications to.  This is for web scheduled or modified events only."), Description("Comma-delimited list of emails to cc court event notifications to.  This is for web scheduled or modified events only."), Category("Web")> _
    Public Overridable Property WebEventChangeEmailCC() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebEventChangeEmailCC"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebEventChangeEmailCC"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default "History" is the label text. Any non-empty stored value replaces it in full.
    ''' </summary>
    <SettingsItem("History", "History tab text on Web Case Details screen"), Description("History tab text on Web Case Details screen"), Category("Web")> _
    Public Overridable Property WebHistoryTabText() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebHistoryTabText"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebHistoryTabText"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default is written "False" here but "false" on WebCaseEmailAttachDocuments. Both pass
    ''' through the same CBoolFromObj call when read.
    ''' </summary>
    <SettingsItem("False", "To use credit card provider to submit web payments"), Description("To use credit card provider to submit web payments"), Category("Web.Payment")> _
    Public Overridable Property WebPaymentOnline() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WebPaymentOnline"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WebPaymentOnline"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The party identifier defaults to "0". A caller cannot tell an unset value from a real zero
    ''' through this property alone.
    ''' </summary>
    <SettingsItem("0", "Party ID to use for web payments"), Description("Party ID to use for web payments"), Category("Web.Payment")> _
    Public Overridable Property WebPaymentOnlinePartyId() As Integer
        Get
            Return ElvaRo.Conversion.CIntFromObj(Me.Item(CInt(htSettingsKeys.Item("WebPaymentOnlinePartyId"))).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Me.Item(CInt(htSettingsKeys.Item("WebPaymentOnlinePartyId"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The URL is returned as stored, with no validation or normalisation of the address format.
    ''' </summary>
    <SettingsItem("", "selroVio Web Site for payment."), Description("selroVio Web Site for payment."), Category("Web.Urls")> _
    Public Overridable Property WebPaymentURL() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebPaymentURL"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebPaymentURL"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The allowed address ranges are kept as one comma-separated string that mixes the forms named
    ''' in the attribute (CIDR, single address, netmask, start-end range). Parsing and matching
    ''' against a request address happen outside this accessor.
    ''' </summary>
    <SettingsItem("", "Ips for CourtCaseWeb to consider as valid, form of IP/CIDR, IP, IP Netmask, or IP-IP separated by commas.  IPs in this range will be allowed to see images marked as hidefromweb even for non logged-in users."), Description("Ips for CourtCaseWeb to consider as valid, form of IP/CIDR, IP, IP Netmask, or IP-IP separated by commas.  IPs in this range will be allowed to see images marked as hidefromweb even for non logged-in users."), Category("Web.Security")> _
    Public Overridable Property WebPublicIPs() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebPublicIPs"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebPublicIPs"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    <SettingsItem("", "Message for the public on the web"), Description("Message for the public on the web"), Category("Web")> _
    Public Overridable Property WebPublicMessage() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WebPublicMessage"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WebPublicMessage"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The flag only switches the feature on. The attribute text says roles also need the
    ''' WebSearchGrouping right, which these accessors do not check.
    ''' </summary>
    <SettingsItem("False", "Web turn on Search Court Type, Case Type, Division Groupings, roles will need the WebSearchGrouping right"), Description("Web turn on Search Court Type, Case Type, Division Groupings, roles will need the WebSearchGrouping right"), Category("Web")> _
    Public Overridable Property WebSearchGrouping() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WebSearchGrouping"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WebSearchGrouping"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The default is "1" rather than "True", so its effective value on a fresh install depends on
    ''' how CBoolFromObj reads numeric text. The Category is "Dockets", so a property grid lists it
    ''' outside the Web groups.
    ''' </summary>
    <SettingsItem("1", "Use internal web service to get image for docket"), Description("Use internal web service to get image for docket"), Category("Dockets")> _
    Public Overridable Property WebUseImageWebService() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WebUseImageWebService"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WebUseImageWebService"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' Like the other Booleans, the flag is read through CBoolFromObj, with the default "False".
    ''' </summary>
    <SettingsItem("False", "Use captcha for anonymous users on the web"), Description("Use captcha for anonymous users on the web"), Category("Web.Search")> _
    Public Overridable Property WebUseSearchCaptcha() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WebUseSearchCaptcha"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WebUseSearchCaptcha"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This Boolean has an empty default, so an unset value is whatever CBoolFromObj returns for
    ''' empty text. The same applies to the other weapons-license flags below that default to "".
    ''' </summary>
    <SettingsItem("", "Allow for editing of weapons license application data before submitting to the web service"), Description("Allow for editing of weapons license application data before submitting to the web service"), Category("WeaponsLicense")> _
    Public Overridable Property WLAllowEditingApplicationDataBeforeSubmission() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WLAllowEditingApplicationDataBeforeSubmission"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WLAllowEditingApplicationDataBeforeSubmission"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The county code is passed through as text with an empty default. Nothing here checks its
    ''' format.
    ''' </summary>
    <SettingsItem("", "County code used when submitting weapons license applications"), Description("County code used when submitting weapons license applications"), Category("WeaponsLicense")> _
    Public Overridable Property WLCountyCode() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WLCountyCode"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WLCountyCode"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The court types are a comma-delimited string, returned whole for the caller to split.
    ''' </summary>
    <SettingsItem("", "Comma-delimited list of court types used for weapons license applications."), Description("Comma-delimited list of court types used for weapons license applications."), Category("WeaponsLicense")> _
    Public Overridable Property WLCourtTypes() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WLCourtTypes"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WLCourtTypes"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This list only narrows the court types named by
    ''' WLEnableAutoLicenseNumberRetrievalForCourtTypes. A case type listed here has no effect
    ''' unless its court type appears in that other setting.
    ''' </summary>
    <SettingsItem("", "Comma-delimited list of case types to disable automatic weapons license retrieval for. Only affects case types for court types configured in setting WLEnableAutoLicenseNumberRetrievalForCourtTypes."), Description("Comma-delimited list of case types to disable automatic weapons license retrieval for. Only affects case types for court types configured in setting WLEnableAutoLicenseNumberRetrievalForCourtTypes."), Category("WeaponsLicense")> _
    Public Overridable Property WLDisableAutoLicenseNumberRetrievalForCaseTypes() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WLDisableAutoLicenseNumberRetrievalForCaseTypes"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WLDisableAutoLicenseNumberRetrievalForCaseTypes"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This list is the outer filter for automatic license-number retrieval, and
    ''' WLDisableAutoLicenseNumberRetrievalForCaseTypes then excludes case types within it.
    ''' </summary>
    <SettingsItem("", "Comma-delimited list of court types to automatically retrieve weapons license numbers for upon case finalization."), Description("Comma-delimited list of court types to automatically retrieve weapons license numbers for upon case finalization."), Category("WeaponsLicense")> _
    Public Overridable Property WLEnableAutoLicenseNumberRetrievalForCourtTypes() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WLEnableAutoLicenseNumberRetrievalForCourtTypes"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WLEnableAutoLicenseNumberRetrievalForCourtTypes"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The endpoint is returned verbatim. The attribute text expects it to already include the
    ''' findAddressCandidates path, so nothing is appended here.
    ''' </summary>
    <SettingsItem("", "Endpoint to use for address location verification with ArcGIS. This endpoint should include findAddressCandidates"), Description("Endpoint to use for address location verification with ArcGIS. This endpoint should include findAddressCandidates"), Category("WeaponsLicense")> _
    Public Overridable Property WLGISEndpoint() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WLGISEndpoint"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WLGISEndpoint"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The attribute text says a blank value means "use the camera's default height", but the
    ''' getter returns an Integer. Blank text becomes whatever CIntFromObj yields for empty input,
    ''' so callers must treat that result as "not set".
    ''' </summary>
    <SettingsItem("", "Image frame size height in pixels to use when taking new weapons license photos. Leave blank to use the height of the default resolution of the webcam. Frame height cannot be greater than the default resolution height."), Description("Image frame size height in pixels to use when taking new weapons license photos. Leave blank to use the height of the default resolution of the webcam. Frame height cannot be greater than the default resolution height."), Category("WeaponsLicense")> _
    Public Overridable Property WLPhotoFrameHeight() As Integer
        Get
            Return ElvaRo.Conversion.CIntFromObj(Me.Item(CInt(htSettingsKeys.Item("WLPhotoFrameHeight"))).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Me.Item(CInt(htSettingsKeys.Item("WLPhotoFrameHeight"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The width follows the same rules as WLPhotoFrameHeight. Neither accessor checks the value
    ''' against the camera's default resolution.
    ''' </summary>
    <SettingsItem("", "Image frame size width in pixels to use when taking new weapons license photos. Leave blank to use the width of the default resolution of the webcam. Frame width cannot be greater than the default resolution width."), Description("Image frame size width in pixels to use when taking new weapons license photos. Leave blank to use the width of the default resolution of the webcam. Frame width cannot be greater than the default resolution width."), Category("WeaponsLicense")> _
    Public Overridable Property WLPhotoFrameWidth() As Integer
        Get
            Return ElvaRo.Conversion.CIntFromObj(Me.Item(CInt(htSettingsKeys.Item("WLPhotoFrameWidth"))).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Me.Item(CInt(htSettingsKeys.Item("WLPhotoFrameWidth"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The service endpoint, username and password are independent strings. A caller building a
    ''' request reads all three, and an empty value in any of them is passed on as empty.
    ''' </summary>
    <SettingsItem("", "Endpoint to submit weapons license applications to"), Description("Endpoint to submit weapons license applications to"), Category("WeaponsLicense")> _
    Public Overridable Property WLServiceEndpoint() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WLServiceEndpoint"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WLServiceEndpoint"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The password travels through the same SettingValue path as every other setting, with no
    ''' transformation in either accessor.
    ''' </summary>
    <SettingsItem("", "Password to use when making weapons license web service requests"), Description("Password to use when making weapons license web service requests"), Category("WeaponsLicense")> _
    Public Overridable Property WLServicePassword() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WLServicePassword"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WLServicePassword"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    <SettingsItem("", "Username to use when making weapons license web service requests"), Description("Username to use when making weapons license web service requests"), Category("WeaponsLicense")> _
    Public Overridable Property WLServiceUsername() As String
        Get
            Return StringUtils.GetString(Me.Item(CInt(htSettingsKeys.Item("WLServiceUsername"))).SettingValue)
        End Get
        Set(ByVal Value As String)
            Me.Item(CInt(htSettingsKeys.Item("WLServiceUsername"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' With an empty default, training mode is whatever CBoolFromObj makes of blank text. Per the
    ''' attribute text, a true value changes the data returned and suppresses card printing.
    ''' </summary>
    <SettingsItem("", "Controls whether or not to use the web service Training Mode. When true, retrieved data will bogus data and successful print requests will not cause a card to be printed."), Description("Controls whether or not to use the web service Training Mode. When true, retrieved data will bogus data and successful print requests will not cause a card to be printed."), Category("WeaponsLicense")> _
    Public Overridable Property WLServiceUseTrainingMode() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WLServiceUseTrainingMode"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WLServiceUseTrainingMode"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The term is a whole number of months. With a stored "12", the getter returns 12, and adding
    ''' it to a date is left to the caller.
    ''' </summary>
    <SettingsItem("", "Term duration in months that new licenses last before expiring"), Description("Term duration in months that new licenses last before expiring"), Category("WeaponsLicense")> _
    Public Overridable Property WLTermDuration() As Integer
        Get
            Return ElvaRo.Conversion.CIntFromObj(Me.Item(CInt(htSettingsKeys.Item("WLTermDuration"))).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            Me.Item(CInt(htSettingsKeys.Item("WLTermDuration"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' ChrW(&amp;HA0) is a non-breaking space joined into the attribute text. The join is allowed
    ''' here because both sides are constants.
    ''' </summary>
    <SettingsItem("", "When true, submitting weapons license applications will verify the applicant's address is in the county using ArcGIS. When false, addresses will not be verified." & ChrW(&HA0) & "Applications can still be submitted even if no county address is found"), Description("When true, submitting weapons license applications will verify the applicant's address is in the county using ArcGIS. When false, addresses will not be verified." & ChrW(&HA0) & "Applications can still be submitted even if no county address is found"), Category("WeaponsLicense")> _
    Public Overridable Property WLUseGISAddressVerification() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WLUseGISAddressVerification"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WLUseGISAddressVerification"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The redaction log flag defaults to "True", so logging stays on unless it is set explicitly
    ''' to a false value.
    ''' </summary>
    <SettingsItem("True", "Set whether the redaction service writes to the log"), Description("Set whether the redaction service writes to the log"), Category("Redaction")> _
    Public Overridable Property WriteRedactLogEntry() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WriteRedactLogEntry"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WriteRedactLogEntry"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The web logging flag also defaults to "True" and uses the same Boolean read and write path
    ''' as the other flags.
    ''' </summary>
    <SettingsItem("True", "Indicates if logging should be turned on for the web."), Description("Indicates if logging should be turned on for the web."), Category("Web")> _
    Public Overridable Property WriteWebLogEntry() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(CInt(htSettingsKeys.Item("WriteWebLogEntry"))).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(CInt(htSettingsKeys.Item("WriteWebLogEntry"))).SettingValue = StringUtils.GetString(Value)
        End Set
    End Property

#Region " Loads "

    ''' <summary>
    ''' The IndexInfoItem arguments name the index, table and column this loader filters on. The
    ''' three Booleans differ from the primary-key loader below, which passes True for all three,
    ''' and the function returns how many rows the base Load read.
    ''' </summary>
    <IndexInfoItem("IX_tblSetting_SettingKey", "", False, False, False, "tblSetting", "SettingKey"), Description("Load a collection based on the IX_tblSetting_SettingKey index on the SettingKey column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySettingKey(ByVal pSettingKey As String) As Integer
        ' The column list and table name come from GetCSVListofDBFields and GetTableName, so the
        ' query follows the class's field list. WITH (NOLOCK) is a SQL Server table hint that
        ' reads without taking shared locks, so the rows may include uncommitted changes.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SettingKey = @SettingKey"
        ' The command is built by the collection's own database helper, so it uses whatever
        ' connection and provider _DB is set up with.
        Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
        ' The key is bound as a parameter rather than concatenated into the SQL text, so its
        ' characters never change the query shape.
        cmd.Parameters.Add(Me._DB.Param("@SettingKey", pSettingKey))
        ' MyBase.Load runs the command and fills this collection. Its returned count is kept
        ' before the command is released.
        Dim iCount As Integer = MyBase.Load(cmd)
        ' The command is disposed once Load has returned, after the rows have been read into the
        ' collection.
        cmd.Dispose()
        Return iCount
    End Function

    ''' <summary>
    ''' This loader is the primary-key counterpart of LoadBySettingKey. It filters on SettingID, so
    ''' a match yields at most one row if the key is unique as the index attributes mark it.
    ''' </summary>
    <IndexInfoItem("PK_tblSetting", "", True, True, True, "tblSetting", "SettingID"), Description("Load a collection based on the PK_tblSetting index on the SettingID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySettingID(ByVal pSettingID As Integer) As Integer
        ' The query is built like the key loader's, with the same NOLOCK hint, but the Integer
        ' identifier is bound as the @SettingID parameter.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SettingID = @SettingID"
        Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
        cmd.Parameters.Add(Me._DB.Param("@SettingID", pSettingID))
        Dim iCount As Integer = MyBase.Load(cmd)
        cmd.Dispose()
        Return iCount
    End Function

#End Region

#Region " Favorites "


#End Region

#Region " GetOnes "

    ''' <summary>
    ''' The GetBy functions search only rows already in memory, with no database call, so
    ''' LoadBySettingKey or another load must run first.
    ''' </summary>
    <Description("Get an object in this collection based on the IX_tblSetting_SettingKey index on the SettingKey column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySettingKey(ByVal pSettingKey As String) As cSetting
        ' Where filters the collection by key, and FirstOrDefault returns the first match in
        ' collection order or Nothing when none matches. The = comparison follows the project's
        ' Option Compare setting.
        Return Me.Where(Function(s As cSetting) s.SettingKey = pSettingKey).FirstOrDefault()
    End Function

    ''' <summary>
    ''' The identifier lookup uses the same in-memory search as GetBySettingKey, keyed on the
    ''' Integer SettingID.
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblSetting index on the SettingID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySettingID(ByVal pSettingID As Integer) As cSetting
        ' When no row has the identifier, FirstOrDefault returns Nothing, so callers must check
        ' for Nothing before using the result.
        Return Me.Where(Function(s As cSetting) s.SettingID = pSettingID).FirstOrDefault()
    End Function

#End Region

#Region " ToHash "

#End Region

#Region " Columns "


#End Region

#Region " Code Additions "

    ''' <summary>
    ''' The override adds no cleanup of its own and passes the disposing flag straight to the base
    ''' collection's Dispose.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
