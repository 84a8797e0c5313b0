' Exposes e-filing, e-recording, citation, email, check-approval and a few other configuration
' values as typed, overridable properties on the settings collection. Each property passes its own
' name to htSettingsKeys to get a key, fetches the matching cSetting through the collection's
' default indexer, and reads or writes that setting's SettingValue. Reads convert the stored value
' to the property's type with CBoolFromObj, CDecFromObj, CIntFromObj or GetString, while every
' write turns the incoming value into text with GetString(value, "") before storing it. Category
' and Description from System.ComponentModel group and label each property for property-browsing
' tools, and SettingsItem attaches a string such as "False" together with the same description
' text.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseSettings
    Inherits FENRIZABaseClassCollection(Of cSetting)

    ' local var to hold hash table values with ds col names

    <Category("Citations"), _
        Description("Citation service party matching logic.  If True, then the best matched party with the most cases assigned will be selected as the defendant on the case.  If False, then original party matching logic will be used.  With this setting False, if there is more than one matching party found in the database, a new party will be created."), _
        SettingsItem("False", _
            "Citation service party matching logic.  If True, then the best matched party with the most cases assigned will be selected as the defendant on the case.  If False, then original party matching logic will be used.  With this setting False, if there is more than one matching party found in the database, a new party will be created.")> _
    Public Overridable Property ECitationPartyMatchUseExisting() As Boolean
        Get
            ' The literal passed to htSettingsKeys matches the property name in every accessor in
            ' this part of the class, so renaming a property means changing both literals inside
            ' it, or its getter and setter will point at a different key. The lookup yields the
            ' cSetting held by the collection, and CBoolFromObj turns its SettingValue, which the
            ' setter writes as text, back into a Boolean.
            Return CBoolFromObj(Me(htSettingsKeys("ECitationPartyMatchUseExisting")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            ' SettingValue is assigned on the cSetting object returned by the indexer, so the
            ' change lands in the element held by this collection, and the next read of this
            ' property on the same instance sees it. The Boolean is passed to GetString with an
            ' empty string as the second argument, which is the same shape every setter in this
            ' part uses.
            Me(htSettingsKeys("ECitationPartyMatchUseExisting")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Reading or writing this flag posts nothing by itself. The property only stores and returns
    ''' the switch under its own key.
    ''' </summary>
    <Category("Efiling"), _
     Description("flag to indicate whether or not to automatically post the eFile pay amount to the case upon acceptance."), _
     SettingsItem("False", _
                  "flag to indicate whether or not to automatically post the eFile pay amount to the case upon acceptance.")> _
         Public Overridable Property EFileAutoPostTrans() As Boolean
        Get
            ' The pattern is the same as the citation flag above. Only the key and the Category
            ' string differ.
            Return CBoolFromObj(Me(htSettingsKeys("EFileAutoPostTrans")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EFileAutoPostTrans")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The three string settings that follow hold a body, a footer and a subject for this
    ''' confirmation. The flag and those texts are stored under separate keys, so turning the flag
    ''' on does not fill them in.
    ''' </summary>
    <Category("eFile"), _
     Description("Email eFile confirmation after completing eFile"), _
     SettingsItem("False", _
                  "Email eFile confirmation after completing eFile")> _
         Public Overridable Property eFileEmailAfterCompletion() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("eFileEmailAfterCompletion")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("eFileEmailAfterCompletion")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("eFile"), _
     Description("Email body for eFile email confirmation"), _
     SettingsItem("", _
                  "Email body for eFile email confirmation")> _
        Public Overridable Property eFileEmailBody() As String
        Get
            ' String getters call GetString with a single argument, while the setters use the
            ' two-argument form. Any change to how either form treats its input affects one
            ' direction of the round trip and not the other.
            Return GetString(Me(htSettingsKeys("eFileEmailBody")).SettingValue)
        End Get
        Set(ByVal value As String)
            ' The incoming String is also routed through GetString, so a String property takes the
            ' same write path as the typed ones and stores whatever text that call returns.
            Me(htSettingsKeys("eFileEmailBody")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("eFile"), _
     Description("Email footer for eFile email confirmation"), _
     SettingsItem("", _
                  "Email footer for eFile email confirmation")> _
        Public Overridable Property eFileEmailFooter() As String
        Get
            Return GetString(Me(htSettingsKeys("eFileEmailFooter")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("eFileEmailFooter")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("eFile"), _
     Description("Email Subject for eFile email confirmation"), _
     SettingsItem("", _
                  "Email Subject for eFile email confirmation")> _
        Public Overridable Property eFileEmailSubject() As String
        Get
            Return GetString(Me(htSettingsKeys("eFileEmailSubject")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("eFileEmailSubject")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' eFileFilingFee1 and eFileFilingFee2 hold two separate portions of the up front fee, and
    ''' eFileFilingFeeAccount1 and eFileFilingFeeAccount2 hold the matching account codes. The digit
    ''' suffix is what pairs each amount with its account.
    ''' </summary>
    <Category("CreditCard"), _
       Description("The amount to charge for the up front filing fee for Contoso's portion of the up front filing fee"), _
       SettingsItem("", _
                    "The amount to charge for the up front filing fee for Contoso's portion of the up front filing fee")> _
     Public Overridable Property eFileFilingFee1() As Decimal
        Get
            ' The amount is kept as text and parsed on each read. For example, setting 25.50 hands
            ' 25.50 to GetString, the resulting text is stored in SettingValue, and this getter
            ' passes that text to CDecFromObj to rebuild the Decimal.
            Return CDecFromObj(Me(htSettingsKeys("eFileFilingFee1")).SettingValue)
        End Get
        Set(ByVal value As Decimal)
            Me(htSettingsKeys("eFileFilingFee1")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("CreditCard"), _
      Description("The amount to charge for the up front filing fee for the court's portion of the up front filing fee"), _
      SettingsItem("", _
                   "The amount to charge for the up front filing fee for the court's portion of the up front filing fee")> _
    Public Overridable Property eFileFilingFee2() As Decimal
        Get
            ' No arithmetic happens here. The property returns only the second portion, and the
            ' two amounts are never combined in this class part.
            Return CDecFromObj(Me(htSettingsKeys("eFileFilingFee2")).SettingValue)
        End Get
        Set(ByVal value As Decimal)
            Me(htSettingsKeys("eFileFilingFee2")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("CreditCard"), _
         Description("The account code for the up front filing fee for Contoso's portion of the up front filing fee"), _
         SettingsItem("", _
                      "The account code for the up front filing fee for Contoso's portion of the up front filing fee")> _
        Public Overridable Property eFileFilingFeeAccount1() As String
        Get
            ' Account codes are returned as the stored text. Nothing in the property checks their
            ' form or ties them to the fee amounts.
            Return GetString(Me(htSettingsKeys("eFileFilingFeeAccount1")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("eFileFilingFeeAccount1")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("CreditCard"), _
        Description("The account code for the up front filing fee for the court's portion of the up front filing fee"), _
        SettingsItem("", _
                     "The account code for the up front filing fee for the court's portion of the up front filing fee")> _
       Public Overridable Property eFileFilingFeeAccount2() As String
        Get
            Return GetString(Me(htSettingsKeys("eFileFilingFeeAccount2")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("eFileFilingFeeAccount2")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' This setting sits in the Documents category alongside eFileStampAfterAccept. Each has its
    ''' own key, so either can be changed without affecting the other.
    ''' </summary>
    <Category("Documents"), _
         Description("Flag to indicate whether or not to imprint every page of an efiling"), _
         SettingsItem("False", _
                      "Flag to indicate whether or not to imprint every page of an efiling")> _
        Public Overridable Property eFileImprintEveryPage() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("eFileImprintEveryPage")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("eFileImprintEveryPage")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default text is "False", so e-filing into a transferred case stays off until this
    ''' setting is changed.
    ''' </summary>
    <Category("Efile"), _
     Description("Allows e-file into transferred case."), _
     SettingsItem("False", _
                  "Allows e-file into transferred case.")> _
     Public Overridable Property EfileIntoTransferredCase() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EfileIntoTransferredCase")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EfileIntoTransferredCase")).SettingValue = GetString(value, "")
        End Set
    End Property


    ''' <summary>
    ''' Among the e-file flags in this part, this is the only one whose default text is true. It is
    ''' written in lower case here, and CBoolFromObj receives whatever text is actually stored.
    ''' </summary>
    <Category("Efiling"), _
     Description("Show the alternate names section in the eFile Party Review screen."), _
     SettingsItem("true", _
                  "Show the alternate names section in the eFile Party Review screen.")> _
    Public Overridable Property EFileReviewQueueShowPartyAKAs() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EFileReviewQueueShowPartyAKAs")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EFileReviewQueueShowPartyAKAs")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("eFileService"), _
      Description("PartyID of the tblParty record that eFile Service will use to make database changes"), _
      SettingsItem("100002447", _
                   "PartyID of the tblParty record that eFile Service will use to make database changes")> _
  Public Overridable Property eFileServicePartyID() As Integer
        Get
            ' CIntFromObj converts the stored text to an Integer on every read. The setter turns
            ' the Integer back into text, so the PartyID always lives in SettingValue as a string.
            Return CIntFromObj(Me(htSettingsKeys("eFileServicePartyID")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            Me(htSettingsKeys("eFileServicePartyID")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The property only records whether stamping should follow acceptance. Nothing here stamps an
    ''' image.
    ''' </summary>
    <Category("Documents"), _
     Description("flag to indicate that stamping efile images should occur when the efile is accepted."), _
     SettingsItem("False", _
                  "flag to indicate that stamping efile images should occur when the efile is accepted.")> _
    Public Overridable Property eFileStampAfterAccept() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("eFileStampAfterAccept")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("eFileStampAfterAccept")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' These general E-Mail defaults sit beside the eFile-specific body, footer and subject above.
    ''' Each is its own key, so setting one leaves the other untouched.
    ''' </summary>
    <Category("E-Mail"), _
     Description("The default body (message) of emails sent from Benchmark."), _
     SettingsItem("", "The default body (message) of emails sent from Benchmark.")> _
    Public Overridable Property EMailBodyDefault() As String
        Get
            Return GetString(Me(htSettingsKeys("EMailBodyDefault")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("EMailBodyDefault")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("E-Mail"), _
     Description("The default footer of emails sent from Benchmark."), _
     SettingsItem("", "The default footer of emails sent from Benchmark.")> _
    Public Overridable Property EMailFooterDefault() As String
        Get
            Return GetString(Me(htSettingsKeys("EMailFooterDefault")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("EMailFooterDefault")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The address is stored as plain text. This property does not check that the value is a
    ''' well-formed address.
    ''' </summary>
    <Category("Email.Outbound"), _
         Description("Email address the county wishes to use on email correspondence."), _
         SettingsItem("", _
             "Email address the county wishes to use on email correspondence.")> _
    Public Overridable Property EmailFromAddress() As String
        Get
            Return GetString(Me(htSettingsKeys("EmailFromAddress")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("EmailFromAddress")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The sender name is stored separately from EmailFromAddress, so the two can be set
    ''' independently.
    ''' </summary>
    <Category("Email.Outbound"), _
         Description("Name that the county wished to use as the sender on email correspondence."), _
         SettingsItem("", _
             "Name that the county wished to use as the sender on email correspondence.")> _
    Public Overridable Property EmailFromName() As String
        Get
            Return GetString(Me(htSettingsKeys("EmailFromName")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("EmailFromName")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The default text contains {{CaseNumber}} and {{CaseStyle}} tokens. The getter does nothing
    ''' to them; they come back as part of whatever string GetString yields.
    ''' </summary>
    <Category("E-Mail"), _
     Description("The default subject of emails sent from Benchmark."), _
     SettingsItem("SERVICE OF COURT DOCUMENT – {{CaseNumber}}, {{CaseStyle}}", "The default subject of emails sent from Benchmark.")> _
    Public Overridable Property EMailSubjectDefault() As String
        Get
            Return GetString(Me(htSettingsKeys("EMailSubjectDefault")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("EMailSubjectDefault")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Together with EnableCheckPrintApprovals and EnableSelectAllCheckAccounts, this forms the
    ''' Accounting.Checks group. All three default to "False" and are stored under separate keys.
    ''' </summary>
    <Category("Accounting.Checks"), _
     Description("A flag to indicate whether CheckAccountApprovalLevels that allow can be auto-approved."), _
     SettingsItem("False", _
                  "A flag to indicate whether CheckAccountApprovalLevels that allow can be auto-approved.")> _
         Public Overridable Property EnableCheckAutoApprovals() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EnableCheckAutoApprovals")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EnableCheckAutoApprovals")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' This is a plain on/off switch. The number of approval levels is not held in this property.
    ''' </summary>
    <Category("Accounting.Checks"), _
            Description("Used to enable or disable multiple levels of print approvals"), _
            SettingsItem("False", _
                         "Used to enable or disable multiple levels of print approvals")> _
        Public Overridable Property EnableCheckPrintApprovals() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EnableCheckPrintApprovals")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EnableCheckPrintApprovals")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' This is the only flag in the file whose default text is "True". Its attributes are written
    ''' with implicit line continuation rather than underscores, which has no effect on how they
    ''' behave.
    ''' </summary>
    <Category("CitationScanTransmitter"),
           Description("Enable or disable the Citation Scan Transmitter from showing up as an option in the Main Menu - Case Sub Menu."),
           SettingsItem("True", "Enable or disable the Citation Scan Transmitter from showing up as an option in the Main Menu - Case Sub Menu.")>
    Public Overridable Property EnableCitationScanTransmitterOption() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EnableCitationScanTransmitterOption")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EnableCitationScanTransmitterOption")).SettingValue = GetString(value, "")
        End Set
    End Property


    ''' <summary>
    ''' The default text is lower-case "false". The Boolean is rebuilt from the stored text through
    ''' CBoolFromObj, like the other flags.
    ''' </summary>
    <Category("CaseDockets"), _
      Description("Determines if the Filed By field on the docket tab will be a list of case parties or a free type field.  If false, the Filed By field allows free type text.  If true, the Filed By field will be a drop down of case parties that have not been deactivated."), _
      SettingsItem("false", "Determines if the Filed By field on the docket tab will be a list of case parties or a free type field.  If false, the Filed By field allows free type text.  If true, the Filed By field will be a drop down of case parties that have not been deactivated.")> _
Public Overridable Property EnableFiledByDropDown() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EnableFiledByDropDown")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EnableFiledByDropDown")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The flag only enables filtering by officer availability. Which officers are available is not
    ''' decided here.
    ''' </summary>
    <Category("Case.EventTypes"), _
            Description("Enables the ability to filter events by the availablity of an officer"), _
            SettingsItem("False", _
                         "Enables the ability to filter events by the availablity of an officer")> _
        Public Overridable Property EnableOfficerFilteringInSelectEvent() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EnableOfficerFilteringInSelectEvent")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EnableOfficerFilteringInSelectEvent")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The doubled quotes inside the attribute strings produce a literal "ALL" in the description
    ''' text.
    ''' </summary>
    <Category("Accounting.Checks"), _
       Description("Used to enable or disable the availability of the ""ALL"" option from the check accounts dropdown."), _
       SettingsItem("False", _
                    "Used to enable or disable the availability of the ""ALL"" option from the check accounts dropdown.")> _
    Public Overridable Property EnableSelectAllCheckAccounts() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EnableSelectAllCheckAccounts")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EnableSelectAllCheckAccounts")).SettingValue = GetString(value, "")
        End Set
    End Property


    ''' <summary>
    ''' The value is read through CBoolFromObj on each access. No stamping is triggered by setting
    ''' it.
    ''' </summary>
    <Category("API.Warrants"), _
       Description("Set whether applicable docket entries will be stamped with each change of warrant status."), _
       SettingsItem("false", "Set whether applicable docket entries will be stamped with each change of warrant status.")> _
    Public Overridable Property EnableWarrantStatusImageStamping() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EnableWarrantStatusImageStamping")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EnableWarrantStatusImageStamping")).SettingValue = GetString(value, "")
        End Set
    End Property


    ''' <summary>
    ''' The endpoint is held as a single string. Nothing here splits it, appends parameters or
    ''' validates it.
    ''' </summary>
    <Category("CreditCard"), _
      Description("URL of the credit card processing service"), _
      SettingsItem("https://test.myfloridacounty.com/myflc-pay/OpenPay.do?", _
                   "URL of the credit card processing service")> _
    Public Overridable Property EndPoint() As String
        Get
            Return GetString(Me(htSettingsKeys("EndPoint")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("EndPoint")).SettingValue = GetString(value, "")
        End Set
    End Property


    ''' <summary>
    ''' The property only stores whether the stricter password rules apply. The rules themselves are
    ''' not defined in this class part.
    ''' </summary>
    <Category("Security.Password"), _
     Description("Determines whether or not the new password security features as stated in feature #2976 should be enforced."), _
     SettingsItem("False", _
             "Determines whether or not the new password security features as stated in feature #2976 should be enforced.")> _
    Public Overridable Property EnforceNewPasswordSecurity() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("EnforceNewPasswordSecurity")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("EnforceNewPasswordSecurity")).SettingValue = GetString(value, "")
        End Set
    End Property


    ''' <summary>
    ''' The eRecord settings that follow mix Boolean, String and Integer types. Each uses the
    ''' conversion function that matches its declared type on read and GetString(value, "") on
    ''' write.
    ''' </summary>
    <Category("eRecord"), _
      Description("Indicates if color images are allowed to be erecorded"), _
      SettingsItem("false", _
                   "Indicates if color images are allowed to be erecorded")> _
    Public Overridable Property ERecordAllowColorImages() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("ERecordAllowColorImages")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("ERecordAllowColorImages")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The text is stored as given, and nothing here adds spacing or separators around it.
    ''' </summary>
    <Category("eRecord"), _
      Description("The configured text to append to the docket text of the recorded item."), _
      SettingsItem("", _
                   "The configured text to append to the docket text of the recorded item.")> _
    Public Overridable Property ERecordAppendDocketText() As String
        Get
            Return GetString(Me(htSettingsKeys("ERecordAppendDocketText")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("ERecordAppendDocketText")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The code is kept as a String rather than an Integer, so its stored text comes back unchanged
    ''' instead of passing through an integer conversion that would drop any leading zeros.
    ''' </summary>
    <Category("eRecord"), _
        Description("The County FIPS code to be used for eRecord submissions"), _
        SettingsItem("", _
                     "The County FIPS code to be used for eRecord submissions")> _
    Public Overridable Property ERecordCountyFIPSCode() As String
        Get
            Return GetString(Me(htSettingsKeys("ERecordCountyFIPSCode")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("ERecordCountyFIPSCode")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The description names tiff and pdf as the options, but the setter accepts any string.
    ''' Whatever text is stored is returned as it is.
    ''' </summary>
    <Category("eRecord"), _
    Description("Format to submit images to the eRecording provider: tiff, pdf"), _
    SettingsItem("tiff", _
                 "Format to submit images to the eRecording provider: tiff, pdf")> _
    Public Overridable Property ERecordImageSubmitFormat() As String
        Get
            Return GetString(Me(htSettingsKeys("ERecordImageSubmitFormat")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("ERecordImageSubmitFormat")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' This is a single switch. Whether a given document has been redacted is not tracked by this
    ''' property.
    ''' </summary>
    <Category("eRecord"), _
     Description("Control flag for eRecord service to only send documents that have already been redacted."), _
     SettingsItem("False", _
                  "Control flag for eRecord service to only send documents that have already been redacted.")> _
    Public Overridable Property ERecordRequiresRedaction() As Boolean
        Get
            Return CBoolFromObj(Me(htSettingsKeys("ERecordRequiresRedaction")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            Me(htSettingsKeys("ERecordRequiresRedaction")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("eRecord"), _
      Description("The PartyID to use for the eRecord Service to log in when interacting with the Benchmark Datalayer."), _
      SettingsItem("", _
                   "The PartyID to use for the eRecord Service to log in when interacting with the Benchmark Datalayer.")> _
    Public Overridable Property ERecordServicePartyID() As Integer
        Get
            ' This is an Integer like eFileServicePartyID, but it has an empty default text and is
            ' stored under its own key. The e-file and e-record service parties are therefore
            ' configured separately.
            Return CIntFromObj(Me(htSettingsKeys("ERecordServicePartyID")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            Me(htSettingsKeys("ERecordServicePartyID")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("eRecord"), _
        Description("The State code to be used for eRecord submissions"), _
        SettingsItem("FL", _
                     "The State code to be used for eRecord submissions")> _
    Public Overridable Property ERecordStateCode() As String
        Get
            ' The state code and the state FIPS code below are separate String settings. Nothing
            ' here keeps the two consistent with each other.
            Return GetString(Me(htSettingsKeys("ERecordStateCode")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("ERecordStateCode")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("eRecord"), _
        Description("The State FIPS code to be used for eRecord submissions"), _
        SettingsItem("12", _
                     "The State FIPS code to be used for eRecord submissions")> _
    Public Overridable Property ERecordStateFIPSCode() As String
        Get
            ' Like the county FIPS code, this is kept as text and returned as stored.
            Return GetString(Me(htSettingsKeys("ERecordStateFIPSCode")).SettingValue)
        End Get
        Set(ByVal value As String)
            Me(htSettingsKeys("ERecordStateFIPSCode")).SettingValue = GetString(value, "")
        End Set
    End Property

    <Category("eRecord"), _
    Description("PartyID for the submitter party for eRecord submissions."), _
    SettingsItem("", _
                 "PartyID for the submitter party for eRecord submissions.")> _
    Public Overridable Property ERecordSubmitterPartyID() As Integer
        Get
            ' The submitter PartyID is independent of ERecordServicePartyID. Both are Integer
            ' settings stored as text and converted by CIntFromObj on read.
            Return CIntFromObj(Me(htSettingsKeys("ERecordSubmitterPartyID")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            Me(htSettingsKeys("ERecordSubmitterPartyID")).SettingValue = GetString(value, "")
        End Set
    End Property

End Class
