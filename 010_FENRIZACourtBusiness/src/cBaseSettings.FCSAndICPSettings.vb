' Adds one typed property per setting to an abstract collection of cSetting items, covering error
' email, cashiering, external images, failure-to-complete-school fees, documents, events, parties,
' payment plans and the in-court (ICP) screens. Every property follows the same route: a literal
' key string is looked up in htSettingsKeys, the result selects an entry through Me.Item, and that
' entry's SettingValue is read or written. Getters convert the stored value to the property's type
' with GetString, CBoolFromObj or CIntFromObj. Setters pass the new value through GetString before
' storing it, whatever the property's type. The SettingsItem attribute on each property pairs a
' default value with a help text. CategoryAttribute and Description from System.ComponentModel
' group and describe the property for designer tools such as a property grid.
Option Strict Off

Imports ElvaRo.Utils
Imports System.Xml.Serialization
Imports ElvaRo.StringUtils
Imports ElvaRo
Imports ElvaRo.Statics
Imports System.ComponentModel

Partial Public MustInherit Class cBaseSettings
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cSetting)

#Region "  Private Internal Variables  "

#End Region

#Region "  Properties  "

#Region "  Error Settings  "

    ''' <summary>
    ''' The first SettingsItem argument is the setting's default and the second its help text, which
    ''' is repeated in Description so the settings store and designer tools show the same wording.
    ''' The value is a single string, and nothing in this property splits it on ';'.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("helpdesk@vendor.example", "List of email addresses, seperated by ';', to cc when sending the error information to when the user clicks the send on the error popup screen"), _
     CategoryAttribute("Error"), _
     Description("List of email addresses, seperated by ';', to cc when sending the error information to when the user clicks the send on the error popup screen")> _
    Public Overridable Property ErrorEmailCCAddresses() As String
        Get
            ' Option Strict Off at the top of the file lets this chain compile without explicit
            ' casts: whatever htSettingsKeys returns for the key becomes the index passed to
            ' Me.Item, and SettingValue goes to GetString unchanged. The key literal must match
            ' the name the entry is registered under in htSettingsKeys. Renaming either the
            ' property or the literal by itself would point the accessor at a different or absent
            ' entry.
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ErrorEmailCCAddresses")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' The setter writes to the same cSetting entry the getter reads, so both must use
            ' identical key text. The value goes through GetString with an empty-string second
            ' argument, the same call the getter uses.
            Me.Item(Me.htSettingsKeys("ErrorEmailCCAddresses")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' A separate single string for the primary recipients, kept apart from the CC list so that
    ''' each can be configured on its own.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("errors@vendor.example", "List of email addresses, seperated by ';', to send the error information to when the user clicks the send on the error popup screen"), _
     CategoryAttribute("Error"), _
     Description("List of email addresses, seperated by ';', to send the error information to when the user clicks the send on the error popup screen")> _
    Public Overridable Property ErrorEmailToAddresses() As String
        Get
            ' The key text equals the property name, as it does for every accessor in this file;
            ' keeping that pairing makes each entry easy to find from its property.
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ErrorEmailToAddresses")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Me.Item(Me.htSettingsKeys("ErrorEmailToAddresses")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The default is given as the string "100", not as an Integer, because every SettingsItem
    ''' default in this file is text. The attribute wording makes the threshold inclusive ("this
    ''' number of fees or greater").
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("100", "When a case has this number of fees or greater, BM will not display any zero balance fees in the cashier screen."), _
     CategoryAttribute("Cashiering"), _
     Description("When a case has this number of fees or greater, BM will not display any zero balance fees in the cashier screen.")> _
    Public Overridable Property ExcludeZeroBalanceFeesFromCashierThreshold() As Integer
        Get
            ' Unlike the string and Boolean getters, this one converts with CIntFromObj. Whatever
            ' is stored must therefore be something CIntFromObj accepts. With the default "100",
            ' that text is what the call receives each time the property is read.
            Return ElvaRo.Conversion.CIntFromObj(Me.Item(Me.htSettingsKeys("ExcludeZeroBalanceFeesFromCashierThreshold")).SettingValue)
        End Get
        Set(ByVal Value As Integer)
            ' The Integer is not stored as is; it first goes through GetString, the same call used
            ' for string settings. The getter above must convert it back on every read.
            Me.Item(Me.htSettingsKeys("ExcludeZeroBalanceFeesFromCashierThreshold")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property
#Region "  Expanded Case Receipt Item Details  "

    ''' <summary>
    ''' The default is the text "True". This is one of two Boolean settings in this file that
    ''' default to true; the other is FileStampBeforeErecord.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("True", "Determines whether Benchmark should automatically expand list of case fees item details in the Cashier screen"), _
    CategoryAttribute("Case"), _
    Description("Determines whether Benchmark should automatically expand list of case fees item details in the Cashier screen")> _
    Public Overridable Property ExpandCaseReceiptItemDetails() As Boolean
        Get
            ' CBoolFromObj runs on every read and nothing is cached, so a value written through
            ' the setter is seen by the next read with no refresh step.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("ExpandCaseReceiptItemDetails")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean is passed through GetString before storing, the same call the string
            ' settings use, so all settings share one write path.
            Me.Item(Me.htSettingsKeys("ExpandCaseReceiptItemDetails")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

#End Region

#Region "  Get Image to multiples Locations  "

    ''' <summary>
    ''' The empty-string default marks the share as unset. The accessor does no path checking: the
    ''' value is passed on exactly as GetString returns it.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("", "External image file share for priming a vendor system"), _
     CategoryAttribute("Image"), _
     Description("External image file share for priming a vendor system")> _
    Public Overridable Property ExternalImageFileShare() As String
        Get
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ExternalImageFileShare")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' No validation is done on write; any text, including an empty string, replaces the
            ' stored share.
            Me.Item(Me.htSettingsKeys("ExternalImageFileShare")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' This pairs with ExternalImageFileShare under the Image category. Both default to empty, and
    ''' neither accessor checks the other, so either can be set without the other.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("", "External image provider"), _
     CategoryAttribute("Image"), _
     Description("External image provider")> _
    Public Overridable Property ExternalImageProvider() As String
        Get
            ' The provider is returned as plain text, with no lookup or conversion beyond
            ' GetString.
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ExternalImageProvider")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Me.Item(Me.htSettingsKeys("ExternalImageProvider")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property


#End Region

#Region "  Failure to Complete School (FCS) Settings  "

    ''' <summary>
    ''' The three settings in this region are independent flags that all default to "False" under
    ''' Case.Fees. Turning one on does not change the others.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Indicates if the failed to complete school fee should be added when a defendant fails to complete school."), _
     CategoryAttribute("Case.Fees"), _
     Description("Indicates if the failed to complete school fee should be added when a defendant fails to complete school.")> _
    Public Overridable Property FCSAddFailedSchoolFee() As Boolean
        Get
            ' Read through CBoolFromObj, so the stored text from the "False" default becomes a
            ' Boolean on each access.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("FCSAddFailedSchoolFee")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("FCSAddFailedSchoolFee")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' Separate from FCSAddFailedSchoolFee: the late fee and the failed-school fee are switched by
    ''' two different keys, so each can be enabled alone.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Indicates if the late fee should be added when a defendant fails to complete school."), _
     CategoryAttribute("Case.Fees"), _
     Description("Indicates if the late fee should be added when a defendant fails to complete school.")> _
    Public Overridable Property FCSAddLateFee() As Boolean
        Get
            ' Reads the "FCSAddLateFee" entry, which is distinct from the failed-school fee entry
            ' even though both share a category.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("FCSAddLateFee")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("FCSAddLateFee")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' Also defaults to "False". It sits under the same Case.Fees category as the two fee flags,
    ''' but it is stored under its own key.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Determines if the reduction in base fine will be reversed when the defendant fails to complete a traffic school election."), _
     CategoryAttribute("Case.Fees"), _
     Description("Determines if the reduction in base fine will be reversed when the defendant fails to complete a traffic school election.")> _
    Public Overridable Property FCSReverseBaseFineReduction() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("FCSReverseBaseFineReduction")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' As with every Boolean here, the written value goes through GetString before it lands
            ' in SettingValue.
            Me.Item(Me.htSettingsKeys("FCSReverseBaseFineReduction")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The default is "True", unlike most Boolean settings in this file. Here only
    ''' ExpandCaseReceiptItemDetails shares that default.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("True", "Flag to indicate whether or not to file stamp before erecording"), _
     CategoryAttribute("Documents"), _
     Description("Flag to indicate whether or not to file stamp before erecording")> _
    Public Overridable Property FileStampBeforeErecord() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("FileStampBeforeErecord")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("FileStampBeforeErecord")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default is written in lower case as "false", while most Boolean defaults here use
    ''' "False". Both forms reach CBoolFromObj in the getter, so any default text chosen must be one
    ''' that call accepts.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("false", "Determines if the Add Event screen will filter event types and judges based on the court type of the case."), _
     CategoryAttribute("CaseEvents"), _
     Description("Determines if the Add Event screen will filter event types and judges based on the court type of the case.")> _
    Public Overridable Property FilterEventsByCourtType() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("FilterEventsByCourtType")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("FilterEventsByCourtType")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' This attribute block continues lines after each comma without " _". Visual Basic compiles
    ''' implicit and explicit continuation the same way, so the two styles can be mixed in one
    ''' class.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Force rescan if the page count does not match."),
    CategoryAttribute("CaseDockets"),
    Description("Force rescan if the page count does not match.")>
    Public Overridable Property ForceScanPageCountMatch() As Boolean
        Get
            ' A Boolean read like the others. The attribute block's different continuation style
            ' has no effect on how the value is stored.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("ForceScanPageCountMatch")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("ForceScanPageCountMatch")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' CategoryAttribute takes the dotted text "API.StatuteMatch" as one category label. The dot
    ''' does not create a nested category, and the same holds for "Case.Fees" and "TCATS.Queries".
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Set whether booking cases should adhere to a forced statute match."), _
     CategoryAttribute("API.StatuteMatch"), _
     Description("Set whether booking cases should adhere to a forced statute match.")> _
    Public Overridable Property ForceStatuteMatch() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("ForceStatuteMatch")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("ForceStatuteMatch")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The flag is the only thing stored here; no license-number data passes through this property.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Indicates if the FL drivers license numbers should be formatted with dashes."), _
     CategoryAttribute("Parties"), _
     Description("Indicates if the FL drivers license numbers should be formatted with dashes.")> _
    Public Overridable Property FormatDLWithDashes() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("FormatDLWithDashes")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("FormatDLWithDashes")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The empty default is the blank case named in the description. The text is returned as is,
    ''' and no parsing happens in this accessor.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("", "Used to parse text on the General Charges window when not blank."), _
     CategoryAttribute("Case.General"), _
     Description("Used to parse text on the General Charges window when not blank.")> _
    Public Overridable Property GeneralChargeDescription() As String
        Get
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("GeneralChargeDescription")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Me.Item(Me.htSettingsKeys("GeneralChargeDescription")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as one comma-separated string that this accessor neither splits nor
    ''' trims, so entries, spacing and separators reach callers exactly as configured. Note that the
    ''' error email lists use ';', while this list uses ','.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("", "A comma separated list of compliance actions that should perform the clearance logic when the case is paid in full"), _
     CategoryAttribute("TCATS.Queries"), _
     Description("A comma separated list of compliance actions that should perform the clearance logic when the case is paid in full")> _
    Public Overridable Property GenerateClearanceForComplianceActionTypes() As String
        Get
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("GenerateClearanceForComplianceActionTypes")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Me.Item(Me.htSettingsKeys("GenerateClearanceForComplianceActionTypes")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' This block also uses implicit line continuation. The attribute values are the same kind as
    ''' those in the underscore-continued blocks.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Control whether users can select payees to receive checks for a payment plan."),
     CategoryAttribute("PaymentPlans"),
     Description("Control whether users can select payees to receive checks for a payment plan.")>
    Public Overridable Property GeneratePaymentPlanPayeeChecks() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("GeneratePaymentPlanPayeeChecks")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("GeneratePaymentPlanPayeeChecks")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' This setting and ICPFilterSelectedEvents both control default filtering in ICP, but they are
    ''' separate keys. One filters on a court result and the other on the open event, and each can
    ''' be set independently.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Controls the default behavior for filtering cases in ICP based on the associated case event's court result"), _
     CategoryAttribute("InCourt"), _
     Description("Controls the default behavior for filtering cases in ICP based on the associated case event's court result")> _
    Public Overridable Property HideResultedCaseEventsICP() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("HideResultedCaseEventsICP")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("HideResultedCaseEventsICP")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default "H.T." is plain text. The getter returns it through GetString with no
    ''' conversion, unlike the Boolean and Integer settings.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("H.T.", "I"), _
     CategoryAttribute("Appeals"), _
     Description("I")> _
    Public Overridable Property HigherTribunalTitle() As String
        Get
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("HigherTribunalTitle")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Me.Item(Me.htSettingsKeys("HigherTribunalTitle")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default is a whole XML document built by concatenation. Its root, OrderItemCollection,
    ''' carries the xsi and xsd namespace declarations in the shape XmlSerializer writes. The root's
    ''' own Key names this layout, and its Children hold twelve OrderItemBase entries, each with a
    ''' Key and an Order running from 0 to 11 with no gaps. The string starts with a vbCrLf before
    ''' the XML declaration and ends with one after the closing tag.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem(vbCrLf & "<?xml version=""1.0"" encoding=""utf-16""?>" & vbCrLf & _
         "<OrderItemCollection xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""" & vbCrLf & _
         "xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf & _
         "  <Key>ICPCourtCaseChargeSentencingLayout</Key>" & vbCrLf & _
         "  <Display>Court Case Charge Sentencing</Display>" & vbCrLf & _
         "  <Children>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>OBTS</Key>" & vbCrLf & _
         "      <Order>0</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>Cases</Key>" & vbCrLf & _
         "      <Order>1</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>Judge_CaseEventDate</Key>" & vbCrLf & _
         "      <Order>2</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>Appearance_Actions_Appointed</Key>" & vbCrLf & _
         "      <Order>3</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>Charges</Key>" & vbCrLf & _
         "      <Order>4</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>SentenceConfinement</Key>" & vbCrLf & _
         "      <Order>5</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>CourtCoustsFines</Key>" & vbCrLf & _
         "      <Order>6</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>ProbationCommunity</Key>" & vbCrLf & _
         "      <Order>7</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>CommentsNotes</Key>" & vbCrLf & _
         "      <Order>8</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>Motions</Key>" & vbCrLf & _
         "      <Order>9</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>SpecialConditions</Key>" & vbCrLf & _
         "      <Order>10</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "    <OrderItemBase>" & vbCrLf & _
         "      <Key>NextAppearance</Key>" & vbCrLf & _
         "      <Order>11</Order>" & vbCrLf & _
         "    </OrderItemBase>" & vbCrLf & _
         "  </Children>" & vbCrLf & _
         "</OrderItemCollection>" & vbCrLf, _
     "Ability to order of fields on sentence tab."), _
     CategoryAttribute("InCourt"), _
     Description("Ability to order of fields on sentence tab.")> _
     Public Overridable Property ICPCourtCaseChargeSentencingLayout() As String
        Get
            ' The layout comes back as raw XML text. Nothing in this accessor parses it, so a
            ' malformed document stored here is not noticed on read or write.
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ICPCourtCaseChargeSentencingLayout")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' Changing one entry's position means writing the whole document back. This property
            ' cannot update a single Order value in isolation.
            Me.Item(Me.htSettingsKeys("ICPCourtCaseChargeSentencingLayout")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default describes the ribbon on three levels: tabs, then groups inside each tab, then
    ''' items inside each group. Each Children list numbers its Order from 0, so positions are
    ''' relative to the parent. The first tab holds two groups with three and twelve items. The
    ''' second holds four groups with three, seven, two and three items. Key add_case appears in
    ''' both tabs.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem(vbCrLf & "<?xml version=""1.0"" encoding=""utf-16""?>" & vbCrLf & _
         "<RibbonConfig xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""" & vbCrLf & _
         "xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf & _
         "  <Tabs>" & vbCrLf & _
             "    <RibbonItemConfig>" & vbCrLf & _
            "      <Key>tab_court_events</Key>" & vbCrLf & _
            "      <Order>0</Order>" & vbCrLf & _
            "      <Children>" & vbCrLf & _
            "        <RibbonItemConfig>" & vbCrLf & _
            "          <Key>docket</Key>" & vbCrLf & _
            "          <Order>0</Order>" & vbCrLf & _
            "          <Children>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
                "              <Key>add_event</Key>" & vbCrLf & _
            "              <Order>0</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>remove_event</Key>" & vbCrLf & _
            "              <Order>1</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>add_case</Key>" & vbCrLf & _
            "              <Order>2</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "          </Children>" & vbCrLf & _
            "        </RibbonItemConfig>" & vbCrLf & _
            "        <RibbonItemConfig>" & vbCrLf & _
            "          <Key>event_information</Key>" & vbCrLf & _
            "          <Order>1</Order>" & vbCrLf & _
            "          <Children>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>event_type</Key>" & vbCrLf & _
            "              <Order>0</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>event_date</Key>" & vbCrLf & _
            "              <Order>1</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>start_time</Key>" & vbCrLf & _
            "              <Order>2</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>case_count</Key>" & vbCrLf & _
            "              <Order>3</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>defendant_count</Key>" & vbCrLf & _
            "              <Order>4</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>event_judge</Key>" & vbCrLf & _
            "              <Order>5</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>primary_clerk</Key>" & vbCrLf & _
            "              <Order>6</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>secondary_clerk</Key>" & vbCrLf & _
            "              <Order>7</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>event_state_attorney</Key>" & vbCrLf & _
            "              <Order>8</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>state_attorney</Key>" & vbCrLf & _
            "              <Order>9</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>event_public_defender</Key>" & vbCrLf & _
            "              <Order>10</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>public_defender</Key>" & vbCrLf & _
            "              <Order>11</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "          </Children>" & vbCrLf & _
            "        </RibbonItemConfig>" & vbCrLf & _
            "      </Children>" & vbCrLf & _
            "    </RibbonItemConfig>" & vbCrLf & _
            "    <RibbonItemConfig>" & vbCrLf & _
            "      <Key>tab_event_cases</Key>" & vbCrLf & _
            "      <Order>1</Order>" & vbCrLf & _
            "      <Children>" & vbCrLf & _
            "        <RibbonItemConfig>" & vbCrLf & _
            "          <Key>courtsaction_ribbongroup</Key>" & vbCrLf & _
            "          <Order>0</Order>" & vbCrLf & _
            "          <Children>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>show_court_actions</Key>" & vbCrLf & _
            "              <Order>0</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>sentence_case</Key>" & vbCrLf & _
            "              <Order>1</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>dispose_case</Key>" & vbCrLf & _
            "              <Order>2</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "          </Children>" & vbCrLf & _
            "        </RibbonItemConfig>" & vbCrLf & _
            "        <RibbonItemConfig>" & vbCrLf & _
            "          <Key>cases_court_event_actions</Key>" & vbCrLf & _
            "          <Order>1</Order>" & vbCrLf & _
            "          <Children>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>cases_court_result</Key>" & vbCrLf & _
            "              <Order>0</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>print_form</Key>" & vbCrLf & _
            "              <Order>1</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>Documents _Forms</Key>" & vbCrLf & _
            "              <Order>2</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>cases_plea</Key>" & vbCrLf & _
            "              <Order>3</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>add_quick_docket</Key>" & vbCrLf & _
            "              <Order>4</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>add_case</Key>" & vbCrLf & _
            "              <Order>5</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>add_related_case</Key>" & vbCrLf & _
            "              <Order>6</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "          </Children>" & vbCrLf & _
            "        </RibbonItemConfig>" & vbCrLf & _
            "        <RibbonItemConfig>" & vbCrLf & _
            "          <Key>case_processactions</Key>" & vbCrLf & _
            "          <Order>2</Order>" & vbCrLf & _
            "          <Children>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>Add_CaseProcessAction</Key>" & vbCrLf & _
            "              <Order>0</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>case_process_actions</Key>" & vbCrLf & _
            "              <Order>1</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "          </Children>" & vbCrLf & _
            "        </RibbonItemConfig>" & vbCrLf & _
            "        <RibbonItemConfig>" & vbCrLf & _
            "          <Key>case_information</Key>" & vbCrLf & _
            "          <Order>3</Order>" & vbCrLf & _
            "          <Children>" & vbCrLf & _
            "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>view_case_charges_details</Key>" & vbCrLf & _
            "              <Order>0</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
                        "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>view_case_fees</Key>" & vbCrLf & _
            "              <Order>1</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
                        "            <RibbonItemConfig>" & vbCrLf & _
            "              <Key>view_case_dockets</Key>" & vbCrLf & _
            "              <Order>2</Order>" & vbCrLf & _
            "            </RibbonItemConfig>" & vbCrLf & _
            "          </Children>" & vbCrLf & _
            "        </RibbonItemConfig>" & vbCrLf & _
            "      </Children>" & vbCrLf & _
            "    </RibbonItemConfig>" & vbCrLf & _
            "  </Tabs>" & vbCrLf & _
            "</RibbonConfig>" & vbCrLf, _
    "Ability to configure items on the ICP toolbar per installation."), _
     CategoryAttribute("InCourt"), _
     Description("Ability to configure items on the ICP toolbar per installation.")> _
        Public Overridable Property ICPDefaultRibbonLayout() As String
        Get
            ' The getter returns the ribbon XML as text, in the same way as the sentencing layout.
            ' The varying indentation of the source lines above adds nothing to the value; only
            ' the spaces inside the quotes shape the stored document.
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ICPDefaultRibbonLayout")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' A replacement layout must be a complete document written in one assignment. No merge
            ' with the default is done here.
            Me.Item(Me.htSettingsKeys("ICPDefaultRibbonLayout")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The three ICP email settings all default to empty and are stored as separate keys. Each is
    ''' returned as plain text with no address checking in these accessors.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("", "ICP email from field."), _
     CategoryAttribute("InCourt"), _
     Description("ICP email from field.")> _
    Public Overridable Property ICPEmailFrom() As String
        Get
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ICPEmailFrom")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Me.Item(Me.htSettingsKeys("ICPEmailFrom")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The description asks for the server address and port in one string. This accessor keeps them
    ''' together and does not split them.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("", "ICP mail server address with port."), _
     CategoryAttribute("InCourt"), _
     Description("ICP mail server address with port.")> _
    Public Overridable Property ICPEmailServer() As String
        Get
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ICPEmailServer")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Me.Item(Me.htSettingsKeys("ICPEmailServer")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' This recipient setting is independent of ErrorEmailToAddresses; the two use different keys
    ''' even though both hold addresses.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("", "ICP email to field."), _
     CategoryAttribute("InCourt"), _
     Description("ICP email to field.")> _
    Public Overridable Property ICPEmailTo() As String
        Get
            Return ElvaRo.StringUtils.GetString(Me.Item(Me.htSettingsKeys("ICPEmailTo")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Me.Item(Me.htSettingsKeys("ICPEmailTo")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default "False" leaves ICP case events unfiltered by the open event unless the setting
    ''' is changed.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Controls the default behavior for filtering case events in ICP based on the currently open event"), _
     CategoryAttribute("InCourt"), _
     Description("Controls the default behavior for filtering case events in ICP based on the currently open event")> _
    Public Overridable Property ICPFilterSelectedEvents() As Boolean
        Get
            ' CBoolFromObj runs on every read, so a change through the setter takes effect on the
            ' next access.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("ICPFilterSelectedEvents")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("ICPFilterSelectedEvents")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' This is the second Boolean in this file whose default is written as lower-case "false";
    ''' FilterEventsByCourtType is the first.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("false", "Control whether the display the Muni FL ICP sentencing fields or the standard Muni ICP sentencing fields."), _
     CategoryAttribute("InCourt"), _
     Description("Control whether the display the Muni FL ICP sentencing fields or the standard Muni ICP sentencing fields.")> _
    Public Overridable Property ICPMuniSentencingFLDisplay() As Boolean
        Get
            ' A single flag picks between two sentencing field sets. A stored value that
            ' CBoolFromObj turns into False selects the standard set.
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("ICPMuniSentencingFLDisplay")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Me.Item(Me.htSettingsKeys("ICPMuniSentencingFLDisplay")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' Defaults to "False", the last of the InCourt flags in this file. It is stored under its own
    ''' key like the other ICP settings.
    ''' </summary>
    <SharedRemoting.Attributes.SettingsItem("False", "Controls whether bonds created through ICP automatically add related case records for cases with the same defendant on the same event."), _
     CategoryAttribute("InCourt"), _
     Description("Controls whether bonds created through ICP automatically add related case records for cases with the same defendant on the same event.")> _
    Public Overridable Property ICPNewBondAddRelatedCases() As Boolean
        Get
            Return ElvaRo.Conversion.CBoolFromObj(Me.Item(Me.htSettingsKeys("ICPNewBondAddRelatedCases")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' The write path is the same as every other Boolean here: GetString first, then
            ' assignment to the entry found through htSettingsKeys.
            Me.Item(Me.htSettingsKeys("ICPNewBondAddRelatedCases")).SettingValue = ElvaRo.StringUtils.GetString(Value, "")
        End Set
    End Property

#End Region

End Class
