Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseSettings
	Inherits FENRIZABaseClassCollection(Of cSetting)

#Region "Member Variables"
#End Region

	''' <summary>
	''' Each SettingsItem holds the default text first and the description second. The same
	''' description is repeated in Description so it shows in a property grid under the Category
	''' group, and editing one copy does not change the other. When this flag is False,
	''' auto-emails take their sender from SmtpFromAddress. When it is True, they take it from
	''' the FromEmail of the email type.
	''' </summary>
	<SettingsItem("false", "Indicates if auto-emails can relay using custom FromEmail in EmailTypes. If this is false, emails will relay with the setting SmtpFromAddress. If this is true, emails will relay with the custom FromEmail specified in the email type."), Description("Indicates if auto-emails can relay using custom FromEmail in EmailTypes. If this is false, emails will relay with the setting SmtpFromAddress. If this is true, emails will relay with the custom FromEmail specified in the email type."), Category("Email.SMTP")>
	Public Overridable Property SmtpAllowCustomEmailFrom() As Boolean
		Get
			' The row holds text, so the Boolean is parsed on every read. Whatever form the
			' setter writes has to be one this conversion reads back.
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("SmtpAllowCustomEmailFrom")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			' Only the text form is kept; no typed copy of the value is held between reads.
			Me(htSettingsKeys("SmtpAllowCustomEmailFrom")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' SmtpDomain's default is empty text, so no domain is assumed. Until one is saved, the getter
	''' returns whatever StringUtils.GetString makes of that empty row value.
	''' </summary>
	<SettingsItem("", "SMTP domain"), Description("SMTP domain"), Category("Email.SMTP")>
	Public Overridable Property SmtpDomain() As String
		Get
			' The row is found through htSettingsKeys using the property's own name as a literal.
			' If the property is renamed, this literal and the one in the setter must change
			' together, or the two accessors will reach different rows.
			Return StringUtils.GetString(Me(htSettingsKeys("SmtpDomain")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' Strings go through StringUtils.GetString on the way in as well as on the way out.
			' Both directions therefore use one conversion, and the row only ever holds what that
			' call produces.
			Me(htSettingsKeys("SmtpDomain")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The default is the lowercase text "false". A property grid still shows a Boolean here
	''' because the property's type is Boolean, even though the row behind it stays text.
	''' </summary>
	<SettingsItem("false", "Control whether to enable SSL when sending emails with the configured SMTP settings"), Description("Control whether to enable SSL when sending emails with the configured SMTP settings"), Category("Email.SMTP")>
	Public Overridable Property SmtpEnableSsl() As Boolean
		Get
			' The flag is read fresh from the row on each call. A value set through the setter
			' shows on the next read, and there is no cached copy to refresh.
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("SmtpEnableSsl")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			' Defaults in this file are spelled "false", "False", "True" and "0". The Boolean
			' getters therefore rely on CBoolFromObj reading each of those forms, as well as
			' whatever this setter writes.
			Me(htSettingsKeys("SmtpEnableSsl")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This is the sender used whenever SmtpAllowCustomEmailFrom is False.
	''' </summary>
	<SettingsItem("DoNotReply", "From address to use when sending emails via SMTP"), Description("From address to use when sending emails via SMTP"), Category("Email.SMTP")>
	Public Overridable Property SmtpFromAddress() As String
		Get
			' The stored text comes back as it is. Nothing in this property checks that it has the
			' shape of an email address.
			Return StringUtils.GetString(Me(htSettingsKeys("SmtpFromAddress")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' Any text is accepted and stored; this setter does no validation of address format.
			Me(htSettingsKeys("SmtpFromAddress")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Eight properties in this file share the Category "Email.SMTP", so a grid grouped by category
	''' shows them together. They are the custom-from flag, domain, SSL flag, from-address, host,
	''' password, port and user.
	''' </summary>
	<SettingsItem("", "SMTP host address"), Description("SMTP host address"), Category("Email.SMTP")>
	Public Overridable Property SmtpHost() As String
		Get
			' The host is read as text through the same key lookup as every other setting here.
			Return StringUtils.GetString(Me(htSettingsKeys("SmtpHost")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' The setter writes the host text back into the row found by the same literal key as
			' the getter.
			Me(htSettingsKeys("SmtpHost")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Like the other SMTP strings, this has empty text as its default and uses the same text read
	''' and write path.
	''' </summary>
	<SettingsItem("", "Password to use when sending emails via SMTP"), Description("Password to use when sending emails via SMTP"), Category("Email.SMTP")>
	Public Overridable Property SmtpPassword() As String
		Get
			' The value is returned as stored, with no transformation beyond
			' StringUtils.GetString.
			Return StringUtils.GetString(Me(htSettingsKeys("SmtpPassword")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' The row receives the new value as text; no separate copy is kept in this class.
			Me(htSettingsKeys("SmtpPassword")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The port is kept and returned as text, so callers turn it into a number themselves. The
	''' default is empty text rather than a port number.
	''' </summary>
	<SettingsItem("", "SMTP port number"), Description("SMTP port number"), Category("Email.SMTP")>
	Public Overridable Property SmtpPort() As String
		Get
			' Nothing here checks that the text is numeric. A caller converting it must handle the
			' empty default as well as text that does not parse.
			Return StringUtils.GetString(Me(htSettingsKeys("SmtpPort")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' Any string is stored unchanged in form. For example, "abc" would be written just as
			' "25" would.
			Me(htSettingsKeys("SmtpPort")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The user name shares the SMTP category and the same empty default as host, password and
	''' domain.
	''' </summary>
	<SettingsItem("", "Username to use when sending emails via SMTP"), Description("Username to use when sending emails via SMTP"), Category("Email.SMTP")>
	Public Overridable Property SmtpUser() As String
		Get
			' The user name is read by its literal key; renaming the property means changing this
			' literal too.
			Return StringUtils.GetString(Me(htSettingsKeys("SmtpUser")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' The setter writes the user name through the same conversion the getter reads it
			' with.
			Me(htSettingsKeys("SmtpUser")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Properties in this file are ordered by name, not by Category. This flag belongs to
	''' "CaseDockets" even though it sits between the SMTP and stamp settings.
	''' </summary>
	<SettingsItem("False", "Flag to indicate whether or not to use a dialog when correcting spelling issues."), Description("Flag to indicate whether or not to use a dialog when correcting spelling issues."), Category("CaseDockets")>
	Public Overridable Property SpellCheckingUseDialog() As Boolean
		Get
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("SpellCheckingUseDialog")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("SpellCheckingUseDialog")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Eleven properties in this file share the "CertificationStamp" category. They describe the
	''' stamp's text, font, size, position, image party and whitespace.
	''' </summary>
	<SettingsItem("Times New Roman", "font name for stamp text "), Description("font name for stamp text"), Category("CertificationStamp")>
	Public Overridable Property StampCertificationFontName() As String
		Get
			' The font name is returned as plain text; the getter does not check that such a font
			' exists.
			Return StringUtils.GetString(Me(htSettingsKeys("StampCertificationFontName")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("StampCertificationFontName")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' At 96 pixels and 72 points per inch, 16 pixels × 72 / 96 = 12 points, which is the
	''' "approx font 12" in the description.
	''' </summary>
	<SettingsItem("16", "Font size (in pixels) for StampCertification text.  16 pixels is approx font 12"), Description("Font size (in pixels) for StampCertification text.  16 pixels is approx font 12"), Category("CertificationStamp")>
	Public Overridable Property StampCertificationFontSize() As Integer
		Get
			' The default text "16" is read as the Integer 16 on every call. The setter writes an
			' Integer back as text through StringUtils.GetString.
			Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("StampCertificationFontSize")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			' Any Integer is stored, including zero or negative sizes; no range is enforced here.
			Me(htSettingsKeys("StampCertificationFontSize")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This value is in inches, not pixels like the font size, so the default .5 is half an
	''' inch.
	''' </summary>
	<SettingsItem(".5", "height in inches for the certification stamp"), Description("height in inches for the certification stamp"), Category("CertificationStamp")>
	Public Overridable Property StampCertificationHeight() As Decimal
		Get
			' The default ".5" is read as the Decimal 0.5 through CDecFromObj on every call.
			Return ElvaRo.Conversion.CDecFromObj(Me(htSettingsKeys("StampCertificationHeight")).SettingValue)
		End Get
		Set(ByVal Value As Decimal)
			' The Decimal is turned back into text for storage; no limits on height are checked in
			' this setter.
			Me(htSettingsKeys("StampCertificationHeight")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This flag uses the capitalised "False" default, unlike the lowercase "false" on the SMTP
	''' flags.
	''' </summary>
	<SettingsItem("False", "Flag to indicate whether or not to stamp a certification on ereceord documents"), Description("Flag to indicate whether or not to stamp a certification on ereceord documents"), Category("CertificationStamp")>
	Public Overridable Property StampCertificationOnErecordDocuments() As Boolean
		Get
			' The flag is parsed from the row each time it is read, like every Boolean setting in
			' this file.
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("StampCertificationOnErecordDocuments")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("StampCertificationOnErecordDocuments")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The default is 0, so the getter returns 0 until an ID is saved.
	''' </summary>
	<SettingsItem("0", "the PartyID from tblParty of the record that contains the image of the stamp in the party images"), Description("the PartyID from tblParty of the record that contains the image of the stamp in the party images"), Category("CertificationStamp")>
	Public Overridable Property StampCertificationPartyID() As Integer
		Get
			' The stored text is turned into an Integer on each read; "0" yields 0.
			Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("StampCertificationPartyID")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			Me(htSettingsKeys("StampCertificationPartyID")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' According to the description, text inside {{ }} is FENRIZAFlee code. The default holds
	''' two such expressions, one for the current user's display name and one for the current
	''' date as a long date.
	''' </summary>
	<SettingsItem("Certified by {{G.CurrentUser.DisplayName}} on {{DateTime.Now.ToLongDateString}}", "Text to appear after the stamp.  Supports FENRIZAFlee code."), Description("Text to appear after the stamp.  Supports FENRIZAFlee code."), Category("CertificationStamp")>
	Public Overridable Property StampCertificationText() As String
		Get
			' The getter returns the raw text with its {{ }} expressions still in place. Nothing
			' in this property evaluates them.
			Return StringUtils.GetString(Me(htSettingsKeys("StampCertificationText")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			' Text containing {{ }} is stored exactly like any other string, so a malformed
			' expression is not caught here.
			Me(htSettingsKeys("StampCertificationText")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	<SettingsItem("Black", "Color of text for stamp"), Description("Color of text for stamp"), Category("CertificationStamp")>
	Public Overridable Property StampCertificationTextColor() As String
		Get
			' The colour is kept as a name in text, "Black" by default. The getter does not
			' convert it to a colour type.
			Return StringUtils.GetString(Me(htSettingsKeys("StampCertificationTextColor")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("StampCertificationTextColor")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This is also in inches. With both defaults at .5, the added whitespace is as tall as the
	''' stamp.
	''' </summary>
	<SettingsItem(".5", "height in inches of the amount of whitespace that should be added to accomodate the certification stamp."), Description("height in inches of the amount of whitespace that should be added to accomodate the certification stamp."), Category("CertificationStamp")>
	Public Overridable Property StampCertificationWhiteSpaceBreadth() As Decimal
		Get
			' Like StampCertificationHeight, the default ".5" reads back as the Decimal 0.5.
			Return ElvaRo.Conversion.CDecFromObj(Me(htSettingsKeys("StampCertificationWhiteSpaceBreadth")).SettingValue)
		End Get
		Set(ByVal Value As Decimal)
			Me(htSettingsKeys("StampCertificationWhiteSpaceBreadth")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Together with StampCertificationYLoc, this gives the point (150, 0) by default.
	''' </summary>
	<SettingsItem("150", "The x value of the point at which to place the stamp"), Description("The x value of the point at which to place the stamp"), Category("CertificationStamp")>
	Public Overridable Property StampCertificationXLoc() As Integer
		Get
			' The x value is read as an Integer, so a stored fractional text would not come back
			' as a fraction.
			Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("StampCertificationXLoc")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			Me(htSettingsKeys("StampCertificationXLoc")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	<SettingsItem("0", "The y value of the point at which to place the stamp"), Description("The y value of the point at which to place the stamp"), Category("CertificationStamp")>
	Public Overridable Property StampCertificationYLoc() As Integer
		Get
			' The y default is "0", so with no saved value the point sits on the zero y line.
			Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("StampCertificationYLoc")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			Me(htSettingsKeys("StampCertificationYLoc")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This flag is in the "Documents" category, with StoreDocumentsAsPdfA and StoreImagesInDB.
	''' </summary>
	<SettingsItem("False", "Flag to indicate whether or not to convert word docs to tif in order to stamp with normal county stamps."), Description("Flag to indicate whether or not to convert word docs to tif in order to stamp with normal county stamps."), Category("Documents")>
	Public Overridable Property StampWordDocuments() As Boolean
		Get
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("StampWordDocuments")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("StampWordDocuments")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per the description, True selects PDF/A and False selects Tif, so the default "False" means
	''' Tif storage.
	''' </summary>
	<SettingsItem("False", "Controls document image storage type. True for PDF/A, False for Tif."), Description("Controls document image storage type. True for PDF/A, False for Tif."), Category("Documents")>
	Public Overridable Property StoreDocumentsAsPdfA() As Boolean
		Get
			' The storage choice is read from text on every call; switching it takes effect on the
			' next read.
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("StoreDocumentsAsPdfA")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("StoreDocumentsAsPdfA")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The default text here is "0", not "False" as on the other flags, yet it goes through the
	''' same Boolean conversion.
	''' </summary>
	<SettingsItem("0", "True to store images in the database.  False if not."), Description("True to store images in the database.  False if not."), Category("Documents")>
	Public Overridable Property StoreImagesInDB() As Boolean
		Get
			' The value is read through the same CBoolFromObj call as the flags whose defaults are
			' spelled "False".
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("StoreImagesInDB")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("StoreImagesInDB")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The flag is named for suppression, so True leaves the fee off and the default False adds
	''' it.
	''' </summary>
	<SettingsItem("False", "If True, the collection fee will not be added when a user is manually sending a case to collections. If False, the collection fee will be added when a user is manually sending a case to collections."), Description("If True, the collection fee will not be added when a user is manually sending a case to collections. If False, the collection fee will be added when a user is manually sending a case to collections."), Category("Case.Collections")>
	Public Overridable Property SuppressCollectionFeeOnManualSendToCollections() As Boolean
		Get
			' A True here removes the fee only on a manual send to collections, per the
			' description.
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("SuppressCollectionFeeOnManualSendToCollections")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("SuppressCollectionFeeOnManualSendToCollections")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' In Visual Basic, the doubled quotes around OTHER become single quote characters in the text,
	''' so the description reads with "OTHER" in quotes.
	''' </summary>
	<SettingsItem("false", "flag to indicate whether or not to suppress ""OTHER"" parties from being added to the eFile case"), Description("flag to indicate whether or not to suppress ""OTHER"" parties from being added to the eFile case"), Category("Efiling")>
	Public Overridable Property SuppressOtherPartiesFromCase() As Boolean
		Get
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("SuppressOtherPartiesFromCase")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("SuppressOtherPartiesFromCase")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per the description, True switches the order of the applicant sections on the marriage tab,
	''' and the default False keeps their default order.
	''' </summary>
	<SettingsItem("False", "If True, the applicant sections included in the marriage tab will be switched. If False, the sections will remain in their default order."), Description("If True, the applicant sections included in the marriage tab will be switched. If False, the sections will remain in their default order."), Category("Case.Marriage")>
	Public Overridable Property SwitchMarriageApplicantSections() As Boolean
		Get
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("SwitchMarriageApplicantSections")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("SwitchMarriageApplicantSections")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The provider is kept as free text with an empty default. The property itself does not limit
	''' which values are allowed.
	''' </summary>
	<SettingsItem("", "Service used to lookup party information by Tag Number."), Description("Service used to lookup party information by Tag Number."), Category("Case.Parties")>
	Public Overridable Property TagServiceProvider() As String
		Get
			Return StringUtils.GetString(Me(htSettingsKeys("TagServiceProvider")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("TagServiceProvider")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The code is kept as a String so its leading zeros survive. As an Integer, "00" would
	''' become 0 and lose its two-character width.
	''' </summary>
	<SettingsItem("00", "TCATS Query setting used to designate the TCATS County Code"), Description("TCATS Query setting used to designate the TCATS County Code"), Category("TCATS.Queries")>
	Public Overridable Property TCATSCountyCode() As String
		Get
			' The code is returned as text; "00" stays "00".
			Return StringUtils.GetString(Me(htSettingsKeys("TCATSCountyCode")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("TCATSCountyCode")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Per the description, only 1 and 2 carry meaning. The setter stores any Integer it is
	''' given.
	''' </summary>
	<SettingsItem("1", "TCATS Query setting used to determine how to report the court type on the disposition files (field 25).  Accepted Values:  1=Court Type will be sent based on Disposition Judge Type.  2=Court Type will be sent based on court designator of court type."), Description("TCATS Query setting used to determine how to report the court type on the disposition files (field 25).  Accepted Values:  1=Court Type will be sent based on Disposition Judge Type.  2=Court Type will be sent based on court designator of court type."), Category("TCATS.Queries")>
	Public Overridable Property TCATSCourtType() As Integer
		Get
			' The default "1" reads as 1, which per the description reports court type from the
			' disposition judge type.
			Return ElvaRo.Conversion.CIntFromObj(Me(htSettingsKeys("TCATSCourtType")).SettingValue)
		End Get
		Set(ByVal Value As Integer)
			Me(htSettingsKeys("TCATSCourtType")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The four TCATSDefault address settings are used together, only for a party with no valid
	''' address.
	''' </summary>
	<SettingsItem("123 ANYWHERE STREET", "TCATS Query setting, when Party has no valid address use this for Address field"), Description("TCATS Query setting, when Party has no valid address use this for Address field"), Category("TCATS.Queries")>
	Public Overridable Property TCATSDefaultAddress() As String
		Get
			' The default text "123 ANYWHERE STREET" is returned as is. Any replacement is stored
			' without format checks.
			Return StringUtils.GetString(Me(htSettingsKeys("TCATSDefaultAddress")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("TCATSDefaultAddress")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	<SettingsItem("ANYTOWN", "TCATS Query setting, when Party has no valid address use this for City field"), Description("TCATS Query setting, when Party has no valid address use this for City field"), Category("TCATS.Queries")>
	Public Overridable Property TCATSDefaultCity() As String
		Get
			' The default city "ANYTOWN" pairs with the default address, state and zip.
			Return StringUtils.GetString(Me(htSettingsKeys("TCATSDefaultCity")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("TCATSDefaultCity")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' The default state is the two-letter text "FL".
	''' </summary>
	<SettingsItem("FL", "TCATS Query setting, when Party has no valid address use this for State field"), Description("TCATS Query setting, when Party has no valid address use this for State field"), Category("TCATS.Queries")>
	Public Overridable Property TCATSDefaultState() As String
		Get
			Return StringUtils.GetString(Me(htSettingsKeys("TCATSDefaultState")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("TCATSDefaultState")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Kept as text so the default stays five characters; as a number, "00000" would shrink to
	''' 0.
	''' </summary>
	<SettingsItem("00000", "TCATS Query setting, when Party has no valid address use this for Zip field"), Description("TCATS Query setting, when Party has no valid address use this for Zip field"), Category("TCATS.Queries")>
	Public Overridable Property TCATSDefaultZip() As String
		Get
			' The zip is returned as text, so "00000" comes back with all five characters.
			Return StringUtils.GetString(Me(htSettingsKeys("TCATSDefaultZip")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("TCATSDefaultZip")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This is exposed as a String, not a Boolean, even though its default is "False". Callers
	''' get the stored text and have to compare it themselves instead of reading a flag.
	''' </summary>
	<SettingsItem("False", "TCATS Query setting, when county does not report Probation Revoked cases in TCATS Dispo Files"), Description("TCATS Query setting, when county does not report Probation Revoked cases in TCATS Dispo Files"), Category("TCATS.Queries")>
	Public Overridable Property TCATSEliminateRevokedProbation() As String
		Get
			' The setter stores any text, so a value such as "no" can be saved here even though it
			' is not one of this file's Boolean spellings.
			Return StringUtils.GetString(Me(htSettingsKeys("TCATSEliminateRevokedProbation")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("TCATSEliminateRevokedProbation")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This is the only TCATS flag in this group whose default is True.
	''' </summary>
	<SettingsItem("True", "TCATS Query setting used to determine if the county reports the CheckDigit field"), Description("TCATS Query setting used to determine if the county reports the CheckDigit field"), Category("TCATS.Queries")>
	Public Overridable Property TCATSReportCheckDigit() As Boolean
		Get
			' The default "True" means the CheckDigit field is reported unless this is set to
			' False.
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("TCATSReportCheckDigit")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("TCATSReportCheckDigit")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' Like TCATSEliminateRevokedProbation, this is a String whose default is the text "False",
	''' not a Boolean.
	''' </summary>
	<SettingsItem("False", "TCATS Query setting, when county reports First Non Disposed charge"), Description("TCATS Query setting, when county reports First Non Disposed charge"), Category("TCATS.Queries")>
	Public Overridable Property TCATSReportFirstNonDisposedCount() As String
		Get
			' The stored text is returned without any Boolean conversion. A caller reading it gets
			' "False", not a parsed flag.
			Return StringUtils.GetString(Me(htSettingsKeys("TCATSReportFirstNonDisposedCount")).SettingValue, "")
		End Get
		Set(ByVal Value As String)
			Me(htSettingsKeys("TCATSReportFirstNonDisposedCount")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	<SettingsItem("False", "TCATS Query setting used to determine what field county uses to report ViolationCityName field"), Description("TCATS Query setting used to determine what field county uses to report ViolationCityName field"), Category("TCATS.Queries")>
	Public Overridable Property TCATSReportJurisdictionAsCity() As Boolean
		Get
			' Per the description, this flag chooses what field the county uses for
			' ViolationCityName; the default is "False".
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("TCATSReportJurisdictionAsCity")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			Me(htSettingsKeys("TCATSReportJurisdictionAsCity")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

	''' <summary>
	''' This setting belongs to the "Case" category and applies when a pending case is accepted.
	''' </summary>
	<SettingsItem("False", "Indicates if the case open date should be updated to the current date when accepting a pending case."), Description("Indicates if the case open date should be updated to the current date when accepting a pending case."), Category("Case")>
	Public Overridable Property UpdateCaseOpenDateOnNewCaseAcceptance() As Boolean
		Get
			' The default "False" leaves the case open date unchanged on acceptance, per the
			' description.
			Return ElvaRo.Conversion.CBoolFromObj(Me(htSettingsKeys("UpdateCaseOpenDateOnNewCaseAcceptance")).SettingValue)
		End Get
		Set(ByVal Value As Boolean)
			' Like every setter in this file, this stores the value as text in the row found by
			' the property's literal key.
			Me(htSettingsKeys("UpdateCaseOpenDateOnNewCaseAcceptance")).SettingValue = StringUtils.GetString(Value, "")
		End Set
	End Property

End Class
