' Exposes a set of configuration values as typed, overridable properties on the settings
' collection. Each property is backed by one cSetting item whose SettingValue is held as text.
' Every getter finds its item through htSettingsKeys, using a literal key equal to the property
' name, and converts SettingValue with GetString, CIntFromObj, CBoolFromObj or CDateFromObj. Every
' setter turns the incoming value back into text with GetString before storing it, so reads and
' writes share the same item. The System.ComponentModel Description and Category attributes
' describe and group the properties in designers such as a property grid.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Web.Mail
Imports ElvaRo
Imports ElvaRo.StringUtils
Imports ElvaRo.Conversion
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseSettings
    Inherits FENRIZABaseClassCollection(Of cSetting)

#Region "FENRIZA Settings"

    ''' <summary>
    ''' Returns the raw comma-separated list exactly as stored. Splitting on commas, and on the pipe
    ''' before an owner object, is left to the callers, so this property accepts any text.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("", "Five Docket codes to be used in ICP fees tab.  The format should be DocketCode|ownerobject for one code. The codes should be separated by commas.  The DocketCode is the DocketCode from tblDocketCode.  The 'pipe' followed by the ownerobject is only necessary if the docket code is an autodocket.  the only choices for ownerobject are 'case' and 'fee'.  Any other docket codes that require a different object will not work here.")> _
    <System.ComponentModel.Description("Five Docket codes to be used in ICP fees tab.  The format should be DocketCode|ownerobject for one code. The codes should be separated by commas.  The DocketCode is the DocketCode from tblDocketCode.  The 'pipe' followed by the ownerobject is only necessary if the docket code is an autodocket.  the only choices for ownerobject are 'case' and 'fee'.  Any other docket codes that require a different object will not work here.")> _
    <System.ComponentModel.Category("InCourt")> _
    Public Overridable Property ICPQuickDocketCodes() As String
        Get
            ' The key literal must match an entry in htSettingsKeys and must be the same in the
            ' getter and the setter. If the two literals drifted apart, writes would land on one
            ' item while reads came from another. The same pattern repeats for every property in
            ' this region.
            Return GetString(item(htSettingsKeys("ICPQuickDocketCodes")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            ' GetString with an empty default turns the incoming value into the text kept on the
            ' item. Every setter in this region writes its value in this form.
            item(htSettingsKeys("ICPQuickDocketCodes")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Typed as Integer rather than Boolean, so the stored text is read through CIntFromObj and
    ''' callers compare the number themselves. The SettingsItem string here is "0".
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("0", "Enables the ICP application to use the Zendano style view for the court event.")> _
    <System.ComponentModel.Description("Enables the ICP application to use the Zendano style view for the court event.")> _
    <System.ComponentModel.Category("InCourt")> _
    Public Overridable Property ICPUseCourtCaseChargeSentencingControl() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ICPUseCourtCaseChargeSentencingControl")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            ' Storing the integer as text lets the getter recover it with CIntFromObj. Both sides
            ' must stay in step if the type of this property is changed.
            item(htSettingsKeys("ICPUseCourtCaseChargeSentencingControl")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The getter only returns the stored number. Any minimum DPI on saved documents is applied
    ''' wherever this value is read, not here. Its SettingsItem string is empty, unlike the numeric
    ''' strings on the imprint coordinates.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("", "If set, will ensure the DPI of documents being saved is at least this value")> _
    <System.ComponentModel.Description("If set, will ensure the DPI of documents being saved is at least this value")> _
    <System.ComponentModel.Category("Image")> _
    Public Overridable Property ImageMinimumDPI() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImageMinimumDPI")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImageMinimumDPI")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Returns the share path as plain text, with no check here that it exists or ends with a
    ''' separator. Code that joins file names onto it has to handle that.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("\\imageserver.example\CourtImages\", "Image Share")> _
    <System.ComponentModel.Description("Image Share")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImageUNC() As String
        Get
            Return GetString(item(htSettingsKeys("ImageUNC")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("ImageUNC")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Returned as plain text. Callers decide what an empty value means before using it as an
    ''' endpoint for image retrieval.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("", "Web Service URL image retrieval")> _
    <System.ComponentModel.Description("Web Service URL image retrieval")> _
    <System.ComponentModel.Category("Dockets")> _
    Public Overridable Property ImageWebServiceEndPoint() As String
        Get
            Return GetString(item(htSettingsKeys("ImageWebServiceEndPoint")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("ImageWebServiceEndPoint")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The ImprinteFile settings (font size, format and coordinates) are stored under their own
    ''' keys, separate from the matching Imprint settings further down. Changing one group leaves
    ''' the other as it is, even where their descriptions read the same.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("30", "Size of Font for Imprint")> _
    <System.ComponentModel.Description("Size of Font for Imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprinteFileFontSize() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImprinteFileFontSize")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImprinteFileFontSize")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The SettingsItem string carries a {filedate} placeholder. This property does no
    ''' substitution, so any token replacement happens in the code that draws the imprint.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("eFiled Date: {filedate}", "Format of image imprint")> _
    <System.ComponentModel.Description("Format of image imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprinteFileFormat() As String
        Get
            Return GetString(item(htSettingsKeys("ImprinteFileFormat")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("ImprinteFileFormat")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' X and Y locations pass through this property as plain integers, with no range check. A
    ''' negative or very large number is stored and read back without being rejected here.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("10", "X Axis Location of Imprint")> _
    <System.ComponentModel.Description("X Axis Location of Imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprinteFileXLoc() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImprinteFileXLoc")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImprinteFileXLoc")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Pairs with ImprinteFileXLoc. Both are read independently, so a caller placing the imprint
    ''' needs both keys present in htSettingsKeys.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("10", "Y Axis Location of Imprint")> _
    <System.ComponentModel.Description("Y Axis Location of Imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprinteFileYLoc() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImprinteFileYLoc")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImprinteFileYLoc")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Has the same description and the same SettingsItem string "30" as ImprinteFileFontSize, but
    ''' a separate key, so the two font sizes can differ.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("30", "Size of Font for Imprint")> _
    <System.ComponentModel.Description("Size of Font for Imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintFontSize() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImprintFontSize")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImprintFontSize")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The SettingsItem string here reads "Filed Date: {filedate}", which differs from the
    ''' ImprinteFileFormat string only in its leading word. Each format is stored and read under its
    ''' own key.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("Filed Date: {filedate}", "Format of image imprint")> _
    <System.ComponentModel.Description("Format of image imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintFormat() As String
        Get
            Return GetString(item(htSettingsKeys("ImprintFormat")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("ImprintFormat")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Read through CBoolFromObj from the stored text. The setter writes the Boolean back through
    ''' GetString, so the two conversions have to agree on how True and False are written for the
    ''' flag to round-trip.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("False", "Determines whether or not sdtamp documents with page number at the bottom.  Format used is currently hardcoded to ""Page {x} of {xx}""")> _
    <System.ComponentModel.Description("Determines whether or not sdtamp documents with page number at the bottom.  Format used is currently hardcoded to ""Page {x} of {xx}""")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintPageNumber() As Boolean
        Get
            Return CBoolFromObj(item(htSettingsKeys("ImprintPageNumber")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            item(htSettingsKeys("ImprintPageNumber")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Holds the page-number pattern, with its {x} and {xx} placeholders, as raw text. This
    ''' property replaces neither placeholder; that is done by whatever code stamps the pages.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("Page {x} of {xx}", "Format of page number imprint")> _
    <System.ComponentModel.Description("Format of page number imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintPageNumFormat() As String
        Get
            Return GetString(item(htSettingsKeys("ImprintPageNumFormat")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("ImprintPageNumFormat")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Its SettingsItem string is "900", and the matching Y setting's string is "3240". Both are
    ''' much larger than the "10" strings on the main imprint coordinates, and both are returned
    ''' without adjustment.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("900", "X Axis Location of Page Number Imprint")> _
    <System.ComponentModel.Description("X Axis Location of Page Number Imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintPageNumXLoc() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImprintPageNumXLoc")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImprintPageNumXLoc")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Read independently of ImprintPageNumXLoc, so each coordinate can be changed without touching
    ''' the other.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("3240", "Y Axis Location of Page Number Imprint")> _
    <System.ComponentModel.Description("Y Axis Location of Page Number Imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintPageNumYLoc() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImprintPageNumYLoc")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImprintPageNumYLoc")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' A Boolean flag read through CBoolFromObj. It does not itself restrict stamping, and it is
    ''' independent of ImprintPageNumber, which has its own key.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("False", "Flag to indicate whether or not to only stamp the first page.")> _
    <System.ComponentModel.Description("Flag to indicate whether or not to only stamp the first page.")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintStampFirstPageOnly() As Boolean
        Get
            Return CBoolFromObj(item(htSettingsKeys("ImprintStampFirstPageOnly")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            item(htSettingsKeys("ImprintStampFirstPageOnly")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' ImprintXLoc and ImprintYLoc are the coordinates for the Imprint group. They are kept apart
    ''' from the ImprinteFile coordinates, which share the same descriptions and "10" strings.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("10", "X Axis Location of Imprint")> _
    <System.ComponentModel.Description("X Axis Location of Imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintXLoc() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImprintXLoc")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImprintXLoc")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Like its X counterpart, it is returned as stored, with no bounds applied.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("10", "Y Axis Location of Imprint")> _
    <System.ComponentModel.Description("Y Axis Location of Imprint")> _
    <System.ComponentModel.Category("Documents")> _
    Public Overridable Property ImprintYLoc() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("ImprintYLoc")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("ImprintYLoc")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The SettingsItem string is "True". Six of the eight Boolean flags in this region use
    ''' "False", and only this one and LogExceptionToService use "True".
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("True", "Setting to indicate to include related fees in the payment plan (3.50 restitution payment fee when payment made to a restitution fee)")> _
    <System.ComponentModel.Description("Setting to indicate to include related fees in the payment plan (3.50 restitution payment fee when payment made to a restitution fee)")> _
    <System.ComponentModel.Category("PaymentPlans")> _
    Public Overridable Property IncludeRelatedFeesInPaymentPlan() As Boolean
        Get
            Return CBoolFromObj(item(htSettingsKeys("IncludeRelatedFeesInPaymentPlan")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            item(htSettingsKeys("IncludeRelatedFeesInPaymentPlan")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Returned as the raw comma-separated string. The SettingsItem string holds eleven entries of
    ''' 1, and the code that splits it maps each position to a tab.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("1,1,1,1,1,1,1,1,1,1,1", "Sets tabs visible/invisible by orderer number")> _
    <System.ComponentModel.Description("Sets tabs visible/invisible by orderer number")> _
    <System.ComponentModel.Category("InCourt")> _
    Public Overridable Property InCourtTabs() As String
        Get
            Return GetString(item(htSettingsKeys("InCourtTabs")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("InCourtTabs")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' A Boolean flag converted with CBoolFromObj. Switching to a touch layout is handled by the
    ''' code that reads it.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("False", "Use Touch Screen In Court Processing")> _
    <System.ComponentModel.Description("Use Touch Screen In Court Processing")> _
    <System.ComponentModel.Category("InCourt")> _
    Public Overridable Property InCourtTouch() As Boolean
        Get
            Return CBoolFromObj(item(htSettingsKeys("InCourtTouch")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            item(htSettingsKeys("InCourtTouch")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Only stores the flag. Building the transcript index, with or without page numbers, happens
    ''' in the code that reads this value.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("False", "Indicates whether the index entries for transcripts on appeals should include the page numbers in the rightmost column")> _
    <System.ComponentModel.Description("Indicates whether the index entries for transcripts on appeals should include the page numbers in the rightmost column")> _
    <System.ComponentModel.Category("Appeals")> _
    Public Overridable Property IndexTranscriptPages() As Boolean
        Get
            Return CBoolFromObj(item(htSettingsKeys("IndexTranscriptPages")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            item(htSettingsKeys("IndexTranscriptPages")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The getter passes -1 through unchanged and does no date arithmetic, so callers must check
    ''' for the -1 case described in the attribute before adding days to a sale date. For example, a
    ''' stored 30 comes back as 30 and a stored -1 comes back as -1.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("-1", "Indicate the number of days to set the Title Issue Date after the input Date of Sale. If the value is -1, the Issue Date will not be calculated from the Date of Sale.")> _
    <System.ComponentModel.Description("Indicate the number of days to set the Title Issue Date after the input Date of Sale. If the value is -1, the Issue Date will not be calculated from the Date of Sale.")> _
    <System.ComponentModel.Category("Case")> _
    Public Overridable Property IssueDateDaysAfterSale() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("IssueDateDaysAfterSale")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("IssueDateDaysAfterSale")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Plain text naming the lookup service. No validation of the name happens here.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("", "Service used to lookup Jail information.")> _
    <System.ComponentModel.Description("Service used to lookup Jail information.")> _
    <System.ComponentModel.Category("Case")> _
    Public Overridable Property JailServiceProvider() As String
        Get
            Return GetString(item(htSettingsKeys("JailServiceProvider")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("JailServiceProvider")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Holds a whole pipe-delimited layout in one string: key = value pairs first, then field names
    ''' in file order. The getter returns it untouched, so splitting on pipes, trimming spaces
    ''' around the equals signs and handling repeated field names are all up to the import code.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("FilePath = c:\TestImages\TestJCSFile.txt|FileTypeName = JCS Payment|Delimeter = tab|FeeTypeEnabled = True|Probname|probid|CaseNumber|FeeType0Amount|FeeType1Amount|FeeType1Amount|FeeType1Amount|FeeType1Amount|FeeType1Amount|FeeType4Amount|FeeType3Amount|FeeType2Amount", "Layout is:  Filepath = |FileTypeName = |Delimeter = |FeeTypeEnabled = True/False|PartyID = (PartyID of orginization making the payment)| Fields in the file (in order) separated by a 'pipe'")> _
    <System.ComponentModel.Description("Layout is:  Filepath = |FileTypeName = |Delimeter = |FeeTypeEnabled = True/False|PartyID = (PartyID of orginization making the payment)| Fields in the file (in order) separated by a 'pipe'")> _
    <System.ComponentModel.Category("Imports.Payments")> _
    Public Overridable Property JCSPaymentFile() As String
        Get
            Return GetString(item(htSettingsKeys("JCSPaymentFile")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("JCSPaymentFile")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The factor is returned as stored, and any rounding of case counts is done elsewhere; 0
    ''' arrives here as 0 like any other number. The attribute text describes rounding up to the
    ''' nearest multiple, so a factor of 5 would take a count of 12 to 15.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("0", "Inidicates if real time case counts should be rounded up to the nearest specified value.  Suggested Values:  0  - No Rounding, 5 - Round to nearest 5, 10 - Round to nearest 10")> _
    <System.ComponentModel.Description("Inidicates if real time case counts should be rounded up to the nearest specified value.  Suggested Values:  0  - No Rounding, 5 - Round to nearest 5, 10 - Round to nearest 10")> _
    <System.ComponentModel.Category("Case.JudgeAssignment")> _
    Public Overridable Property JudgeAssignmentRoundFactor() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("JudgeAssignmentRoundFactor")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("JudgeAssignmentRoundFactor")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Returns the replacement label text as stored. The SettingsItem string is the same word that
    ''' ends the property name.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("TCATS", "The label replacement value for TCATS style actions")> _
    <System.ComponentModel.Description("The label replacement value for TCATS style actions")> _
    <System.ComponentModel.Category("TCATS.Queries")> _
    Public Overridable Property LabelTextTCATS() As String
        Get
            Return GetString(item(htSettingsKeys("LabelTextTCATS")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("LabelTextTCATS")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' A DateTime kept as text. The setter writes it through GetString and the getter reads it back
    ''' with CDateFromObj, so the text form GetString produces must be one that CDateFromObj can
    ''' parse for the value to round-trip.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("", "DateTime when agency was automatically chosen when item is sent to collection agency")> _
    <System.ComponentModel.Description("DateTime when agency was automatically chosen when item is sent to collection agency")> _
    <System.ComponentModel.Category("Case.Collections")> _
    Public Overridable Property LastAutoAgencyRun() As DateTime
        Get
            Return CDateFromObj(item(htSettingsKeys("LastAutoAgencyRun")).SettingValue)
        End Get
        Set(ByVal value As DateTime)
            item(htSettingsKeys("LastAutoAgencyRun")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Both SettingsItem arguments and the Description are empty strings. The value is an integer
    ''' read through CIntFromObj, like the other numeric settings.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("", "")> _
    <System.ComponentModel.Description("")> _
    <System.ComponentModel.Category("General")> _
    Public Overridable Property LastPurgeAuditID() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("LastPurgeAuditID")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("LastPurgeAuditID")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Declared As Date, which in Visual Basic is the same type as DateTime, so it follows the same
    ''' text round-trip as LastAutoAgencyRun.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("", "LAst date that a check for changed statutes was made")> _
    <System.ComponentModel.Description("LAst date that a check for changed statutes was made")> _
    <System.ComponentModel.Category("Accounting.StatuteChange")> _
    Public Overridable Property LastStatuteCheckDate() As Date
        Get
            Return CDateFromObj(item(htSettingsKeys("LastStatuteCheckDate")).SettingValue)
        End Get
        Set(ByVal value As Date)
            item(htSettingsKeys("LastStatuteCheckDate")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Stores an integer identifier. The getter returns the number without checking that it refers
    ''' to an existing agency.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("", "Party Agency Identifier of the last agency that was automatically picked when an item is sent to collections")> _
    <System.ComponentModel.Description("Party Agency Identifier of the last agency that was automatically picked when an item is sent to collections")> _
    <System.ComponentModel.Category("Case.Collections")> _
    Public Overridable Property LastUsedAutoAgency() As Integer
        Get
            Return CIntFromObj(item(htSettingsKeys("LastUsedAutoAgency")).SettingValue)
        End Get
        Set(ByVal value As Integer)
            item(htSettingsKeys("LastUsedAutoAgency")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Only a flag. Writing the entries to the error log happens in the code that reads it.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("False", "Indicates if a log of all e-recordings should be written to tblErrorLog for troubleshooting purposes.  Entries will be tracked with ErrorType = ""Information"".")> _
    <System.ComponentModel.Description("Indicates if a log of all e-recordings should be written to tblErrorLog for troubleshooting purposes.  Entries will be tracked with ErrorType = ""Information"".")> _
    <System.ComponentModel.Category("eRecord")> _
    Public Overridable Property LogERecord() As Boolean
        Get
            Return CBoolFromObj(item(htSettingsKeys("LogERecord")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            item(htSettingsKeys("LogERecord")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Converted with CBoolFromObj like the other flags. Its SettingsItem string is "True".
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("True", "Enables logging of errors to FENRIZA")> _
    <System.ComponentModel.Description("Enables logging of errors to FENRIZA")> _
    <System.ComponentModel.Category("General")> _
    Public Overridable Property LogExceptionToService() As Boolean
        Get
            Return CBoolFromObj(item(htSettingsKeys("LogExceptionToService")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            item(htSettingsKeys("LogExceptionToService")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The pattern is anchored at both ends and allows 6 to 15 letters or digits. So "abc123"
    ''' matches, while "abc12" (five characters) and "abc_123" (underscore) do not. The property
    ''' returns the pattern as text; compiling and applying it is left to callers.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("^([a-zA-Z0-9]{6,15})$", "The regular expression for field UserCode.")> _
    <System.ComponentModel.Description("The regular expression for field UserCode.")> _
    <System.ComponentModel.Category("Security.Login")> _
    Public Overridable Property LoginRegEx() As String
        Get
            Return GetString(item(htSettingsKeys("LoginRegEx")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("LoginRegEx")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The human-readable counterpart of LoginRegEx. The two use separate keys, so changing the
    ''' pattern does not update this message and the two can disagree.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("Login must be from 6-15 characters long and contain only letters or numbers.", "The friendly message to display login security requirements.")> _
    <System.ComponentModel.Description("The friendly message to display login security requirements.")> _
    <System.ComponentModel.Category("Security.Login")> _
    Public Overridable Property LoginSecurityRequirement() As String
        Get
            Return GetString(item(htSettingsKeys("LoginSecurityRequirement")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("LoginSecurityRequirement")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' Returned as stored. An empty value gives an empty title, with no fallback to the
    ''' SettingsItem string applied here.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("L.T.", "Controls the title placed before the Lower Tribunal Case Number on an appeal record")> _
    <System.ComponentModel.Description("Controls the title placed before the Lower Tribunal Case Number on an appeal record")> _
    <System.ComponentModel.Category("Appeals")> _
    Public Overridable Property LowerTribunalTitle() As String
        Get
            Return GetString(item(htSettingsKeys("LowerTribunalTitle")).SettingValue, "")
        End Get
        Set(ByVal value As String)
            item(htSettingsKeys("LowerTribunalTitle")).SettingValue = GetString(value, "")
        End Set
    End Property

    ''' <summary>
    ''' The attribute text describes keeping the original reference numbers when True and
    ''' regenerating them otherwise. This property only stores and returns the flag; consolidation
    ''' reads it elsewhere.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.SettingsItem("False", "Flag to indicate whether or not to maintain the original docketreferencenumber on a consolidated case's casedockets or to regenrate the docketreferencenumber in the new case.")> _
    <System.ComponentModel.Description("Flag to indicate whether or not to maintain the original docketreferencenumber on a consolidated case's casedockets or to regenrate the docketreferencenumber in the new case.")> _
    <System.ComponentModel.Category("Case.General")> _
    Public Overridable Property MaintainDocketReferenceNumberDuringConsolidation() As Boolean
        Get
            ' Uses the longest key literal in this region, so it is the easiest one to get out of
            ' step with the setter below; both must match the entry in htSettingsKeys.
            Return CBoolFromObj(item(htSettingsKeys("MaintainDocketReferenceNumberDuringConsolidation")).SettingValue)
        End Get
        Set(ByVal value As Boolean)
            item(htSettingsKeys("MaintainDocketReferenceNumberDuringConsolidation")).SettingValue = GetString(value, "")
        End Set
    End Property


#End Region

End Class
