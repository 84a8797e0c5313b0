' Holds the lookup helpers and an alphabetical run of typed settings properties for a collection
' of cSetting entries that are found through the htSettingsKeys index. CheckSetting creates and
' saves an entry with its default only when the key is missing. The Get* helpers read one field of
' an existing entry and turn any failure into an ApplicationException that names the key. Each
' property converts between a typed value and the entry's string SettingValue at call time, so its
' key must already be in the collection. SettingsColumnProperties finds the SettingsItem-marked
' properties by reflection, and AddSettingsToFieldsCollection and SettingFieldAttributes build on
' that list.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports ElvaRo

#Region "cBaseSettings"
Partial Public MustInherit Class cBaseSettings
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cSetting)

    ''' <summary>
    ''' Registers a setting if its key is not yet indexed: builds a new entry through CreateNew,
    ''' fills it from the arguments and the collection's _SettingGroup, and saves it. Returns 1 when
    ''' an entry was created and 0 when the key already existed, so a caller can add up the results
    ''' of many calls to count new settings. An existing entry is left untouched, so its stored
    ''' value is never reset to psDefault here.
    ''' </summary>
    Protected Overridable Function CheckSetting(ByVal psKey As String, ByVal psDescription As String, ByVal psDefault As String, ByVal psDataType As String, ByVal psCategory As String) As Int32
        Dim loItem As cSetting
        Dim lnRow As Int32 = 0

        ' The key test uses the same htSettingsKeys index that every getter and property reads
        ' through, so a key counted as present here is one those lookups can resolve.
        If Not htSettingsKeys.ContainsKey(psKey) Then
            loItem = CreateNew()
            loItem.SettingKey = psKey
            loItem.SettingDescription = psDescription
            loItem.SettingGroup = _SettingGroup
            ' SettingValue and DefaultValue both start as psDefault; only DefaultValue keeps the
            ' declared default once the value is later changed.
            loItem.SettingValue = psDefault
            loItem.DefaultValue = psDefault
            loItem.SettingCategory = psCategory
            loItem.SettingDataType = psDataType
            ' Any exception from Save is discarded, and the method still returns 1 for this key
            ' even if nothing reached the database.
            Try
                'If the setting is new, save it with the default value
                'this way it will be available in the database and can
                'then be changed directly in the REAL table
                loItem.Save()
            Catch
            End Try
            lnRow = 1
        End If
        Return lnRow
    End Function

    ''' <summary>
    ''' Collects, keyed by property name, the PropertyDescriptor of every property on the runtime
    ''' type that carries a SettingsItem attribute. Properties without the attribute, such as plain
    ''' members of the base collection, are left out.
    ''' </summary>
    Protected Overridable Function SettingsColumnProperties() As Hashtable

        Dim loHT As New Hashtable
        ' Me.GetType() is the derived type, so properties declared in subclasses are included
        ' alongside the ones in this class.
        Dim loProps As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.GetType())
        Dim loPropAr(loProps.Count) As PropertyDescriptor
        Dim lnCol As Int32 = 0

        For Each loDesc As PropertyDescriptor In loProps
            ' Looking up an attribute type in the AttributeCollection yields Nothing for a
            ' property that lacks it, which is what excludes unmarked properties here.
            If Not IsNothing(loDesc.Attributes(GetType(SettingsItem))) Then
                ' Hashtable.Add throws on a repeated key, so each property name may appear only
                ' once in the result.
                loHT.Add(loDesc.Name, loDesc)
            End If
        Next
        ' The caller gets a Hashtable, so enumerating it gives no fixed or alphabetical order.
        Return loHT

    End Function

    ''' <summary>
    ''' True only when the key is present in htSettingsKeys; no entry is created or loaded, so it
    ''' can be called before a getter to avoid the ApplicationException those helpers raise for a
    ''' missing key.
    ''' </summary>
    Public Overridable Function SettingExists(ByVal psSettingsKey As String) As Boolean
        Return htSettingsKeys.Contains(psSettingsKey)
    End Function

    ''' <summary>
    ''' Two-step lookup: htSettingsKeys maps the key to the index passed to the collection's Item,
    ''' and the raw string SettingValue of that entry is returned without any type conversion.
    ''' </summary>
    Public Overridable Function GetSettingValue(ByVal psSettingsKey As String) As String
        Try
            Return Item(htSettingsKeys.Item(psSettingsKey)).SettingValue
        Catch ex As Exception
            ' Any failure in either step, including a key that was never registered, is rethrown
            ' as an ApplicationException that names the key and keeps the original exception as
            ' InnerException.
            Throw New ApplicationException("Cannot load setting " & psSettingsKey & " (May not exist) " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the default value for the setting.  Default value is saved in the db each time the application
    ''' loads.  This way, developers can easily change values directly in the database without altering data 
    ''' provided by the application
    ''' </summary>
    ''' <param name="psSettingsKey">String name of the key to retrieve default value for</param>
    ''' <returns></returns>
    ''' <remarks>Added in version 4.7((385))</remarks>
    Public Overridable Function GetSettingDefault(ByVal psSettingsKey As String) As String
        Try
            ' Same lookup as GetSettingValue, but returns the DefaultValue that CheckSetting
            ' stored, which can differ from the current value after the setting has been changed.
            Return Item(htSettingsKeys.Item(psSettingsKey)).DefaultValue
        Catch ex As Exception
            Throw New ApplicationException("Cannot load setting " & psSettingsKey & " (May not exist) " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the setting description
    ''' </summary>
    ''' <param name="psSettingsKey">String name of the key to retrieve description for</param>
    ''' <returns></returns>
    ''' <remarks>Added in version 4.7((385))</remarks>
    Public Overridable Function GetSettingDescription(ByVal psSettingsKey As String) As String
        Try
            ' Returns the description stored on the entry, which CheckSetting took from its
            ' psDescription argument.
            Return Item(htSettingsKeys.Item(psSettingsKey)).SettingDescription
        Catch ex As Exception
            Throw New ApplicationException("Cannot load setting " & psSettingsKey & " (May not exist) " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the data type of the setting
    ''' </summary>
    ''' <param name="psSettingsKey">String name of the key to retrieve data type for</param>
    ''' <returns></returns>
    ''' <remarks>Added in version 4.7((385))</remarks>
    Public Overridable Function GetSettingDataType(ByVal psSettingsKey As String) As String
        Try
            ' Returns the data type string CheckSetting stored; it is not checked against the CLR
            ' type of the matching property.
            Return Item(htSettingsKeys.Item(psSettingsKey)).SettingDataType
        Catch ex As Exception
            Throw New ApplicationException("Cannot load setting " & psSettingsKey & " (May not exist) " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole entry rather than one field, so a caller needing several fields makes a
    ''' single lookup; missing keys fail the same way as in the other helpers.
    ''' </summary>
    Public Overridable Function GetSetting(ByVal psSettingsKey As String) As cSetting
        Try
            Return Item(htSettingsKeys.Item(psSettingsKey))
        Catch ex As Exception
            Throw New ApplicationException("Cannot load setting " & psSettingsKey & " (May not exist) " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Exports every SettingsItem-marked property into pFieldsCol and returns how many fields were
    ''' added. Each property is read through its own getter, so every marked setting must already
    ''' exist in the collection or the getter's lookup will fail partway through, after some fields
    ''' were already added.
    ''' </summary>
    Public Overridable Function AddSettingsToFieldsCollection(ByVal pFieldsCol As FieldsCollection) As Int32
        Dim lnRet As Int32 = 0

        ' Checked before any work so that a missing collection fails with a clear message instead
        ' of a null-reference error inside the loop.
        If pFieldsCol Is Nothing Then Throw New ArgumentNullException("Fields collection passed to " & Me.GetType.Name & " was Nothing in AddToFieldsCollection")
        Dim lhtProps As Hashtable = SettingsColumnProperties()
        ' Iterates the Hashtable from SettingsColumnProperties, so the order in which fields reach
        ' pFieldsCol is not fixed.
        For Each loEntry As DictionaryEntry In lhtProps
            Dim loPropDesc As PropertyDescriptor
            loPropDesc = loEntry.Value
            ' Field names are the table name, an underscore and the property name; for a table
            ' named Settings the AllowEditDocketText property becomes
            ' Settings_AllowEditDocketText, with its current value converted to a string and
            ' Nothing mapped to an empty string.
            pFieldsCol.Add(Me.GetTableName & "_" & loPropDesc.Name, _
                        StringUtils.GetString(loPropDesc.GetValue(Me), ""))
            ' The count rises once per Add, so on normal completion it equals the number of marked
            ' properties.
            lnRet += 1
        Next
        Return lnRet
    End Function

    ''' <summary>
    ''' Returns the SettingsItem attribute on the property named pFieldName, matched without regard
    ''' to case. An unknown name raises an ApplicationException naming this type and its table; a
    ''' property that exists but has no SettingsItem attribute gives Nothing rather than an error.
    ''' </summary>
    Public Overridable Function SettingFieldAttributes(ByVal pFieldName As String) As SettingsItem

        Dim loRet As SettingsItem = Nothing
        ' Properties are read from the instance here rather than from the type as in
        ' SettingsColumnProperties; both routes include the properties declared on derived
        ' classes.
        Dim loPD As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me)
        Dim loPropDesc As PropertyDescriptor = Nothing
        Dim lbFound As Boolean = False

        ' The second argument makes the match case-insensitive, so allowEditDocketText finds
        ' AllowEditDocketText.
        loPropDesc = loPD.Find(pFieldName, True)
        If loPropDesc Is Nothing Then Throw New ApplicationException("Cannot Get Settings Attributes for Field " & pFieldName & " as it does not exist in " & Me.GetType.Name & " for table " & Me.GetTableName)

        ' The attribute indexer yields Nothing when the property lacks the attribute, and CType
        ' passes that Nothing through unchanged.
        loRet = CType(loPropDesc.Attributes(GetType(SettingsItem)), SettingsItem)

        Return loRet
    End Function

    <DescriptionAttribute("Improvements to the Active Process Dialogue to display judge's full name."), _
        SettingsItem("False", "Improvements to the Active Process Dialogue to display judge's full name."), _
        Category("Case")> _
    Public Overridable Property ActiveProcessDialogAutoJudge() As Boolean
        Get
            ' The literal key matches the property name, and it must stay that way:
            ' SettingsColumnProperties and AddSettingsToFieldsCollection work from the property
            ' name, while this getter reads the entry through the literal. Unlike the Get*
            ' helpers, a missing key is not wrapped in an ApplicationException here.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("ActiveProcessDialogAutoJudge")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' The setter only replaces the in-memory SettingValue with the string form of Value;
            ' nothing in this property calls Save, so the change is not persisted by this code.
            Item(htSettingsKeys.Item("ActiveProcessDialogAutoJudge")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Determines if the school election affidavit fee should be added when processing an online payment with school election."), _
     SettingsItem("True", "Determines if the school election affidavit fee should be added when processing an online payment with school election."), _
     Category("Cashiering")> _
    Public Overridable Property AddAffidavitFeeForOnlineSchoolElections() As Boolean
        Get
            ' The Boolean comes from CBoolFromObj applied to the stored string, so the result
            ' depends on how that helper reads the text held in SettingValue.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AddAffidavitFeeForOnlineSchoolElections")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AddAffidavitFeeForOnlineSchoolElections")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Determines if a date will be added to the judge's signature when finalizing documents signed by the judge on the web.  This applies to dockets routed to the web from the client."), _
      SettingsItem("True", "Determines if a date will be added to the judge's signature when finalizing documents signed by the judge on the web.  This applies to dockets routed to the web from the client."), _
      Category("CaseDockets")> _
    Public Overridable Property AddDateToJudgeSignature() As Boolean
        Get
            ' The Category attribute groups this setting under CaseDockets for anything that reads
            ' property categories, such as a property grid; the lookup itself ignores the
            ' category.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AddDateToJudgeSignature")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AddDateToJudgeSignature")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("If True, will add related fees when choosing a payment amount."), _
     SettingsItem("True", "If True, will add related fees when choosing a payment amount."), _
     Category("PaymentPlans")> _
    Public Overridable Property AddRelatedFeeForPaymentAmount() As Boolean
        Get
            ' This setting shares the PaymentPlans category with AllowSplitPaymentPlans, but each
            ' reads its own key and the two values are independent.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AddRelatedFeeForPaymentAmount")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AddRelatedFeeForPaymentAmount")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Indicates if the single processor query hint should be added to the search queries."), _
      SettingsItem("False", "Indicates if the single processor query hint should be added to the search queries."), _
      Category("Case.Search")> _
    Public Overridable Property AddSingleProcessorQueryHint() As Boolean
        Get
            ' The attribute default is the string False; until the stored value is changed, the
            ' getter returns CBoolFromObj of that text.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AddSingleProcessorQueryHint")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AddSingleProcessorQueryHint")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Determines if statute fees will be added when the fine amount is changed on the case charge.  If True, when the fine amount is changed it will loop through all statute fees for the statute on the charge and add any fees that don't exist and set the fine amount to the amount entered on the charge."), _
     SettingsItem("False", "Determines if statute fees will be added when the fine amount is changed on the case charge.  If True, when the fine amount is changed it will loop through all statute fees for the statute on the charge and add any fees that don't exist and set the fine amount to the amount entered on the charge."), _
     Category("Case.Charges")> _
    Public Overridable Property AddStatuteFeesOnFineChange() As Boolean
        Get
            ' Lookup and conversion match the other Boolean settings; a value written through the
            ' setter is stored as text and converted back by CBoolFromObj on the next read.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AddStatuteFeesOnFineChange")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AddStatuteFeesOnFineChange")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Help text for the Agency Case Number search on the web application"), _
     SettingsItem("Enter the Agency Number", "Help text for the Agency Case Number search on the web application"), _
     Category("No Longer Used")> _
    Public Overridable Property AgencyCaseNumberSearchHelp() As String
        Get
            ' Unlike the Boolean settings, a text setting is returned through
            ' StringUtils.GetString with an empty fallback, so a Nothing value reads back as an
            ' empty string.
            Return StringUtils.GetString(Item(htSettingsKeys.Item("AgencyCaseNumberSearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            ' The setter applies the same empty-string fallback, so assigning Nothing stores an
            ' empty string rather than Nothing.
            Item(htSettingsKeys.Item("AgencyCaseNumberSearchHelp")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Flag to indicate whther or not to display the Additional Parties tab in the citation Wizard"), _
   SettingsItem("False", "Flag to indicate whther or not to display the Additional Parties tab in the citation Wizard"), _
   Category("CitationWizard")> _
    Public Overridable Property AllowAdditionalPartiesInCitationWizard() As Boolean
        Get
            ' The getter reads the key AllowAdditionalPartiesInCitationWizard; the misspelled
            ' description text has no effect on the lookup.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowAdditionalPartiesInCitationWizard")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowAdditionalPartiesInCitationWizard")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Enable filter and print options on each checking account."), _
     SettingsItem("False", "Enable filter and print options on each checking account."), _
     Category("Accounting.Checks")> _
    Public Overridable Property AllowCheckOptionsOnAllAccounts() As Boolean
        Get
            ' The key is fixed in the code, so a subclass that overrides this property must keep
            ' reading the same key to stay consistent with the values saved by CheckSetting.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowCheckOptionsOnAllAccounts")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowCheckOptionsOnAllAccounts")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("When true, the user may enter a string with commas into the Last/Business Name field in the Party Search window; when false, if a string with commas is entered in the Last/Business Name field, the characters following the first comma and preceding any subsequent commas will be placed in the First Name field."), _
     SettingsItem("False", "When true, the user may enter a string with commas into the Last/Business Name field in the Party Search window; when false, if a string with commas is entered in the Last/Business Name field, the characters following the first comma and preceding any subsequent commas will be placed in the First Name field."), _
     Category("Parties.Search")> _
    Public Overridable Property AllowCommasInLastOrBusinessName() As Boolean
        Get
            ' Holds only the flag; the comma handling described in the attribute is not performed
            ' in this class.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowCommasInLastOrBusinessName")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowCommasInLastOrBusinessName")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("When set to True, image imprint occurs as soon as a page is scanned.  If False, image imprint occurs after scanning all pages. The behavior determines whether total page count comes from expected page count or from total pages scanned."), _
     SettingsItem("False", "When set to True, image imprint occurs as soon as a page is scanned.  If False, image imprint occurs after scanning all pages. The behavior determines whether total page count comes from expected page count or from total pages scanned."), _
     Category("Documents")> _
    Public Overridable Property AllowContinuousScanStamping() As Boolean
        Get
            ' Default is False, so the stored text False is what CBoolFromObj converts until the
            ' setting is changed.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowContinuousScanStamping")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowContinuousScanStamping")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("When true, the check for an existing party code within the primary party type is skipped when saving changes to a party."), _
     SettingsItem("False", "When true, the check for an existing party code within the primary party type is skipped when saving changes to a party."), _
     Category("Parties")> _
    Public Overridable Property AllowDuplicatePartyCodeByPrimaryPartyType() As Boolean
        Get
            ' One of the Parties settings; its value changes only through the setter or through
            ' the stored entry, never through the attribute default once the entry exists.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowDuplicatePartyCodeByPrimaryPartyType")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowDuplicatePartyCodeByPrimaryPartyType")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Flag to indicate whether or not to allow editing of docket text."), _
    SettingsItem("True", "Flag to indicate whether or not to allow editing of docket text."), _
     Category("Case.General")> _
    Public Overridable Property AllowEditDocketText() As Boolean
        Get
            ' Default True; this key and AllowFreeTextDockets both belong to the Case.General
            ' category but are read and written separately.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowEditDocketText")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowEditDocketText")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("When true, BM wil lallow users to edit fee disbursements even after a payment/waive has been made to the fee.  When false, the user will not be able to edit fee disbursements after a payment/waive has been made."), _
     SettingsItem("True", "When true, BM wil lallow users to edit fee disbursements even after a payment/waive has been made to the fee.  When false, the user will not be able to edit fee disbursements after a payment/waive has been made."), _
     Category("Case.Fees")> _
    Public Overridable Property AllowEditFeeAfterPayment() As Boolean
        Get
            ' The getter performs no caching, so every read goes through htSettingsKeys and the
            ' collection's Item again, and a change made through the setter is visible on the next
            ' read.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowEditFeeAfterPayment")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowEditFeeAfterPayment")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Controls whether the Links tab can be edited on the Web, independent of rights."), _
    SettingsItem("False", "Controls whether the Links tab can be edited on the Web, independent of rights."), _
    Category("No Longer Used")> _
    Public Overridable Property AllowEditingLinksOnWeb() As Boolean
        Get
            ' Still exposed and still resolved through its key even though its category reads No
            ' Longer Used, so the key must stay registered or reading the property fails.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowEditingLinksOnWeb")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowEditingLinksOnWeb")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Comma delimited list of CourtTypes allowed for statutes chosen in Citation Entry."), _
     SettingsItem("", "Comma delimited list of CourtTypes allowed for statutes chosen in Citation Entry."), _
     Category("CitationWizard")> _
    Public Overridable Property AllowedStatuteCourtTypes() As String
        Get
            ' Text is converted here with CStrFromObj, while the other text settings in this class
            ' use StringUtils.GetString.
            Return ElvaRo.Conversion.CStrFromObj(Item(htSettingsKeys.Item("AllowedStatuteCourtTypes")).SettingValue)
        End Get
        Set(ByVal Value As String)
            ' The value is kept as one delimited string; nothing in this class splits it into
            ' separate court types.
            Item(htSettingsKeys.Item("AllowedStatuteCourtTypes")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Flag to indicate whether or not to allow the free text docket code."), _
     SettingsItem("True", "Flag to indicate whether or not to allow the free text docket code."), _
      Category("Case.General")> _
    Public Overridable Property AllowFreeTextDockets() As Boolean
        Get
            ' Default True; reads the AllowFreeTextDockets key through the same two-step lookup as
            ' the other properties.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowFreeTextDockets")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowFreeTextDockets")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Flag to indicate whether or not to allow SentenceEffectiveDates in the future."), _
     SettingsItem("True", "Flag to indicate whether or not to allow SentenceEffectiveDates in the future."), _
     Category("Charges.Sentencing")> _
    Public Overridable Property AllowFutureSentenceEffectiveDate() As Boolean
        Get
            ' This flag and AllowFutureSentenceImposedDate are separate keys, so sentence
            ' effective dates and imposed dates can be allowed or disallowed independently.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowFutureSentenceEffectiveDate")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowFutureSentenceEffectiveDate")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Flag to indicate whether or not to allow SentenceImposedDates in the future."), _
 SettingsItem("True", "Flag to indicate whether or not to allow SentenceImposedDates in the future."), _
 Category("Charges.Sentencing")> _
    Public Overridable Property AllowFutureSentenceImposedDate() As Boolean
        Get
            ' Companion to AllowFutureSentenceEffectiveDate; same category, separate key, default
            ' True.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowFutureSentenceImposedDate")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowFutureSentenceImposedDate")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Allow Mispellings in Case Dockets"), _
    SettingsItem("True", "Allow Mispellings in Case Dockets"), _
    Category("CaseDockets")> _
    Public Overridable Property AllowMispellingsInCaseDockets() As Boolean
        Get
            ' The misspelling in the key must match the entry exactly; correcting it only in the
            ' property name or only in the literal would break the lookup.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowMispellingsInCaseDockets")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowMispellingsInCaseDockets")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Allow multiple cases to be associated with a case process action."), _
    SettingsItem("false", "Allow multiple cases to be associated with a case process action."), _
    Category("API.Warrants")> _
    Public Overridable Property AllowMultiCaseActiveProcesses() As Boolean
        Get
            ' This property and AllowMultiCaseOnWarrant carry the same description and default,
            ' but they read different keys, so the key is the only thing that tells them apart.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowMultiCaseActiveProcesses")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowMultiCaseActiveProcesses")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Allow multiple cases to be associated with a case process action."), _
   SettingsItem("false", "Allow multiple cases to be associated with a case process action."), _
   Category("API.Warrants")> _
    Public Overridable Property AllowMultiCaseOnWarrant() As Boolean
        Get
            ' Default is the lowercase string false; it reaches CBoolFromObj as stored text, like
            ' every other Boolean default here.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowMultiCaseOnWarrant")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowMultiCaseOnWarrant")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Flag to indicate whether or not a citation may have multiple charges"), _
        SettingsItem("False", "Flag to indicate whether or not a citation may have multiple charges"), _
        Category("Case.Citation")> _
    Public Overridable Property AllowMultipleChargesPerCitation() As Boolean
        Get
            ' Default False; changed only through the setter or the stored entry, like the other
            ' Boolean settings.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowMultipleChargesPerCitation")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowMultipleChargesPerCitation")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Allow for Remote signing of signatures"), _
        SettingsItem("False", "Allow for Remote signing of signatures"), _
        Category("Signatures")> _
    Public Overridable Property AllowRemoteSignatures() As Boolean
        Get
            ' Same pattern as the other Boolean settings; the Signatures category places it apart
            ' from the case and docket settings above.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowRemoteSignatures")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowRemoteSignatures")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Indicate whether to allow payment plans to be created with split fee responsibilities."), _
     SettingsItem("False", "Indicate whether to allow payment plans to be created with split fee responsibilities."), _
     Category("PaymentPlans")> _
    Public Overridable Property AllowSplitPaymentPlans() As Boolean
        Get
            ' Default False; only the flag is kept here, and whether a split plan is allowed is
            ' decided by the code that reads it.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowSplitPaymentPlans")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowSplitPaymentPlans")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Allow attorneys that have been markes inactive on a case view images on the web"), _
        SettingsItem("False", "Allow attorneys that have been markes inactive on a case view images on the web"), _
        Category("No Longer Used")> _
    Public Overridable Property AllowUnassignedAttorneyImageAccess() As Boolean
        Get
            ' Category No Longer Used, yet the lookup is unchanged, so reading it still requires
            ' the AllowUnassignedAttorneyImageAccess key to be present.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AllowUnassignedAttorneyImageAccess")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            Item(htSettingsKeys.Item("AllowUnassignedAttorneyImageAccess")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Help text for the ALL Search on the web application"), _
        SettingsItem("Select options such as Court Type or Party Type", "Help text for the ALL Search on the web application"), _
        Category("No Longer Used")> _
    Public Overridable Property AllSearchHelp() As String
        Get
            ' Returns the help text through StringUtils.GetString, so an unset value reads back as
            ' an empty string rather than Nothing.
            Return StringUtils.GetString(Item(htSettingsKeys.Item("AllSearchHelp")).SettingValue, "")
        End Get
        Set(ByVal Value As String)
            Item(htSettingsKeys.Item("AllSearchHelp")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

    <DescriptionAttribute("Indicates if the sentencing tab is always enabled even if the disposition information is not completely populated."), _
        SettingsItem("false", "Indicates if the sentencing tab is always enabled even if the disposition information is not completely populated."), _
        Category("Case.Charges")> _
    Public Overridable Property AlwaysEnableSentencingTab() As Boolean
        Get
            ' Default is false; reading the property before the AlwaysEnableSentencingTab entry
            ' exists fails in the key lookup instead of returning that default.
            Return ElvaRo.Conversion.CBoolFromObj(Item(htSettingsKeys.Item("AlwaysEnableSentencingTab")).SettingValue)
        End Get
        Set(ByVal Value As Boolean)
            ' Like every setter here, this stores the string form of Value on the in-memory entry
            ' and leaves saving to other code.
            Item(htSettingsKeys.Item("AlwaysEnableSentencingTab")).SettingValue = StringUtils.GetString(Value, "")
        End Set
    End Property

End Class

#End Region
