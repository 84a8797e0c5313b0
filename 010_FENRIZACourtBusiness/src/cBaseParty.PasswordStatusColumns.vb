' Maps tblParty columns for password policy, agency codes, birthplace, tax ID, web validation and
' status onto overridable properties of the party item, and exposes three lazily loaded child
' collections keyed by this party's ID. Every setter follows one order: return early if the value
' is equal, check the length (strings only), report old and new values through ValueChanged,
' store, then raise the matching Changed event unless _bSuppressDirty is set. The collection
' getters build their SELECT from the child collection's own field list and table name, cache the
' result in a _FKT_ field, and link it back to this party before InitChildClass is called.
Imports FENRIZA.Core
Imports System.Reflection

Partial Public MustInherit Class cBaseParty
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region " Table {tblParty} - Primary Key {PartyID} DB Fields To Class Properties "

  ''' <summary>
  ''' Date/time when the user password got last modified
  ''' </summary>
  ''' <value>datetime</value>
  ''' <returns>datetime</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date/time when the user password got last modified", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PasswordLastModified")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Date/time when the user password got last modified")>
  Public Overridable Property PasswordLastModified() As Date
    Get
      ' The getter only returns the backing field; nothing is loaded or converted on read, so the
      ' value is whatever the last setter call or load stored.
      Return _PasswordLastModified
    End Get
    Set(ByVal Value As Date)
      ' Equal values return early, so assigning the current date again neither calls ValueChanged
      ' nor raises the event; Date comparison includes the time part, so 10:00:00 and 10:00:01 on
      ' the same day count as a change.
      If _PasswordLastModified <> Value Then
        ' ValueChanged runs while the field still holds the old value, so it sees both sides
        ' before the assignment below overwrites the old one.
        ValueChanged("PasswordLastModified", _PasswordLastModified, Value)
        _PasswordLastModified = Value
        ' _bSuppressDirty only silences the event; by this point the field is already assigned and
        ' ValueChanged has already run, so the new value is kept either way.
        If Not _bSuppressDirty Then RaiseEvent PasswordLastModifiedChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Determines the minimum number of password characters required
  ''' </summary>
  ''' <value>int</value>
  ''' <returns>int</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Determines the minimum number of password characters required", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PasswordMinimumLength")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines the minimum number of password characters required")>
  Public Overridable Property PasswordMinimumLength() As Integer
    Get
      ' Returned as stored; the getter does not compare it with PasswordMaximumLength or any other
      ' field.
      Return _PasswordMinimumLength
    End Get
    Set(ByVal Value As Integer)
      ' No range check is made here: 0, negative numbers, or a value above PasswordMaximumLength
      ' are all stored as given.
      If _PasswordMinimumLength <> Value Then
        ValueChanged("PasswordMinimumLength", _PasswordMinimumLength, Value)
        _PasswordMinimumLength = Value
        ' Handlers of PasswordMinimumLengthChanged run after the field holds the new value, so
        ' they can read it back through the property.
        If Not _bSuppressDirty Then RaiseEvent PasswordMinimumLengthChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Determines the maximum number of password characters required
  ''' </summary>
  ''' <value>int</value>
  ''' <returns>int</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Determines the maximum number of password characters required", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PasswordMaximumLength")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines the maximum number of password characters required")>
  Public Overridable Property PasswordMaximumLength() As Integer
    Get
      Return _PasswordMaximumLength
    End Get
    Set(ByVal Value As Integer)
      ' Neither length setter reads the other field, so a minimum of 8 and a maximum of 6 can both
      ' be assigned; any check that the two agree must be done by the caller.
      If _PasswordMaximumLength <> Value Then
        ValueChanged("PasswordMaximumLength", _PasswordMaximumLength, Value)
        _PasswordMaximumLength = Value
        ' With _bSuppressDirty set, the maximum still changes, but no handler hears of it.
        If Not _bSuppressDirty Then RaiseEvent PasswordMaximumLengthChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Determines whether or not a digit is required in the password
  ''' </summary>
  ''' <value>bit</value>
  ''' <returns>bit</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether or not a digit is required in the password", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PasswordDigitRequired")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines whether or not a digit is required in the password")>
  Public Overridable Property PasswordDigitRequired() As Boolean
    Get
      Return _PasswordDigitRequired
    End Get
    Set(ByVal Value As Boolean)
      ' Setting True while the flag is already True does nothing; toggling False then True yields
      ' two ValueChanged calls and two events.
      If _PasswordDigitRequired <> Value Then
        ValueChanged("PasswordDigitRequired", _PasswordDigitRequired, Value)
        _PasswordDigitRequired = Value
        ' The event carries EventArgs.Empty, so a handler that needs the new value reads
        ' PasswordDigitRequired itself.
        If Not _bSuppressDirty Then RaiseEvent PasswordDigitRequiredChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Determines whether or not a letter is required in the password
  ''' </summary>
  ''' <value>bit</value>
  ''' <returns>bit</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether or not a letter is required in the password", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PasswordLetterRequired")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines whether or not a letter is required in the password")>
  Public Overridable Property PasswordLetterRequired() As Boolean
    Get
      Return _PasswordLetterRequired
    End Get
    Set(ByVal Value As Boolean)
      ' Same equality guard as the other flags: only a real change from False to True or back
      ' reaches ValueChanged.
      If _PasswordLetterRequired <> Value Then
        ValueChanged("PasswordLetterRequired", _PasswordLetterRequired, Value)
        _PasswordLetterRequired = Value
        If Not _bSuppressDirty Then RaiseEvent PasswordLetterRequiredChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Determines whether or not a special character is required in the password
  ''' </summary>
  ''' <value>bit</value>
  ''' <returns>bit</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether or not a special character is required in the password", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PasswordSpecialCharacterRequired")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines whether or not a special character is required in the password")>
  Public Overridable Property PasswordSpecialCharacterRequired() As Boolean
    Get
      Return _PasswordSpecialCharacterRequired
    End Get
    Set(ByVal Value As Boolean)
      ' Independent of the digit and letter flags; all three can be True at once and each is
      ' stored and reported separately.
      If _PasswordSpecialCharacterRequired <> Value Then
        ValueChanged("PasswordSpecialCharacterRequired", _PasswordSpecialCharacterRequired, Value)
        _PasswordSpecialCharacterRequired = Value
        If Not _bSuppressDirty Then RaiseEvent PasswordSpecialCharacterRequiredChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Determines if a new password cannot match the last X passwords used. Benchmark ignores this if a zero value is set
  ''' </summary>
  ''' <value>int</value>
  ''' <returns>int</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Determines if a new password cannot match the last X passwords used. Benchmark ignores this if a zero value is set", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PasswordDuplicateControlCount")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines if a new password cannot match the last X passwords used. Benchmark ignores this if a zero value is set")>
  Public Overridable Property PasswordDuplicateControlCount() As Integer
    Get
      Return _PasswordDuplicateControlCount
    End Get
    Set(ByVal Value As Integer)
      ' Any Integer is stored, including 0 and negative numbers; the setter does not treat zero
      ' specially, so the zero handling lies with whatever reads this value.
      If _PasswordDuplicateControlCount <> Value Then
        ValueChanged("PasswordDuplicateControlCount", _PasswordDuplicateControlCount, Value)
        _PasswordDuplicateControlCount = Value
        If Not _bSuppressDirty Then RaiseEvent PasswordDuplicateControlCountChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Determines the number of days it takes for a password to expire. Benchmark ignores this if a zero value is set
  ''' </summary>
  ''' <value>int</value>
  ''' <returns>int</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Determines the number of days it takes for a password to expire. Benchmark ignores this if a zero value is set", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PasswordExpiredDays")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Determines the number of days it takes for a password to expire. Benchmark ignores this if a zero value is set")>
  Public Overridable Property PasswordExpiredDays() As Integer
    Get
      Return _PasswordExpiredDays
    End Get
    Set(ByVal Value As Integer)
      ' A value such as 90 is stored as 90; nothing in this setter adds it to PasswordLastModified
      ' or computes an expiry date.
      If _PasswordExpiredDays <> Value Then
        ValueChanged("PasswordExpiredDays", _PasswordExpiredDays, Value)
        _PasswordExpiredDays = Value
        If Not _bSuppressDirty Then RaiseEvent PasswordExpiredDaysChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' maps to code received for ecitations
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="maps to code received for ecitations", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="eCitationAgencyMap")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("maps to code received for ecitations")>
  Public Overridable Property eCitationAgencyMap() As String
    Get
      Return _eCitationAgencyMap
    End Get
    Set(ByVal Value As String)
      ' The comparison uses Value as passed, before trimming, so assigning "ABC " while the field
      ' holds "ABC" counts as a change and reaches ValueChanged.
      If _eCitationAgencyMap <> Value Then
        ' The 50-character limit is checked on the untrimmed input and before any state changes,
        ' so a 51-character value throws with the field, ValueChanged and the event all untouched;
        ' inside a property setter GetCurrentMethod.Name returns "set_eCitationAgencyMap".
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ' ValueChanged receives the untrimmed Value, while the field below stores the trimmed
        ' form.
        ValueChanged("eCitationAgencyMap", _eCitationAgencyMap, Value)
        ' Trim removes leading and trailing white space, so "  AB12 " is stored as "AB12", four
        ' characters.
        _eCitationAgencyMap = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent eCitationAgencyMapChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' maps to code used for jail integration
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="maps to code used for jail integration", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JailAgencyMap")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("maps to code used for jail integration")>
  Public Overridable Property JailAgencyMap() As String
    Get
      Return _JailAgencyMap
    End Get
    Set(ByVal Value As String)
      If _JailAgencyMap <> Value Then
        ' The limit of 50 matches MaxLength in this property's DBColumn attribute; if the column
        ' size changes, both numbers need to move together.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("JailAgencyMap", _JailAgencyMap, Value)
        ' Stored trimmed, so a value padded with spaces to pass a fixed-width check upstream loses
        ' that padding here.
        _JailAgencyMap = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent JailAgencyMapChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Holds a value from tblLookup.Code, where tblLookup.LookupGroup = PartyAlerts
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Holds a value from tblLookup.Code, where tblLookup.LookupGroup = PartyAlerts", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PartyAlertCode")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Holds a value from tblLookup.Code, where tblLookup.LookupGroup = PartyAlerts")>
  Public Overridable Property PartyAlertCode() As String
    Get
      Return _PartyAlertCode
    End Get
    Set(ByVal Value As String)
      If _PartyAlertCode <> Value Then
        ' No check is made that the code exists in tblLookup; any string of up to 50 characters is
        ' accepted and stored.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("PartyAlertCode", _PartyAlertCode, Value)
        ' Trimming means "HIGH " and "HIGH" end up as the same stored code.
        _PartyAlertCode = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent PartyAlertCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' NO FIELD DESCRIPTION IN DATABASE
  ''' </summary>
  ''' <value>int</value>
  ''' <returns>int</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BondInsurancePartyID")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
  <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
  Public Overridable Property BondInsurancePartyID() As Integer
    Get
      Return _BondInsurancePartyID
    End Get
    Set(ByVal Value As Integer)
      ' System.Obsolete makes every compiled reference to this property produce a warning; the
      ' getter and setter still behave like the other Integer properties.
      If _BondInsurancePartyID <> Value Then
        ValueChanged("BondInsurancePartyID", _BondInsurancePartyID, Value)
        _BondInsurancePartyID = Value
        ' Subscribers to BondInsurancePartyIDChanged get the same suppression rule as every other
        ' field.
        If Not _bSuppressDirty Then RaiseEvent BondInsurancePartyIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' FamilyCode field used for linking parties to family codes for the purposes of family court.  Used for searching for parties and cases by the family code.
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FamilyCode field used for linking parties to family codes for the purposes of family court.  Used for searching for parties and cases by the family code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FamilyCode")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("FamilyCode field used for linking parties to family codes for the purposes of family court.  Used for searching for parties and cases by the family code.")>
  Public Overridable Property FamilyCode() As String
    Get
      Return _FamilyCode
    End Get
    Set(ByVal Value As String)
      If _FamilyCode <> Value Then
        ' A 60-character family code throws here before it is trimmed, even if trimming would have
        ' brought it under 50.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("FamilyCode", _FamilyCode, Value)
        ' Searches that match on FamilyCode compare against the trimmed value stored here.
        _FamilyCode = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent FamilyCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' date dna was obtained
  ''' </summary>
  ''' <value>datetime</value>
  ''' <returns>datetime</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="date dna was obtained", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DNAObtainedDate")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("date dna was obtained")>
  Public Overridable Property DNAObtainedDate() As Date
    Get
      Return _DNAObtainedDate
    End Get
    Set(ByVal Value As Date)
      ' Assigning Nothing to a Date yields Date.MinValue, so clearing this field is compared and
      ' stored like any other date.
      If _DNAObtainedDate <> Value Then
        ValueChanged("DNAObtainedDate", _DNAObtainedDate, Value)
        _DNAObtainedDate = Value
        If Not _bSuppressDirty Then RaiseEvent DNAObtainedDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' original Ohio Risk Assessment Date 
  ''' </summary>
  ''' <value>datetime</value>
  ''' <returns>datetime</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="original Ohio Risk Assessment Date ", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="OriginalORASDate")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("original Ohio Risk Assessment Date ")>
  Public Overridable Property OriginalORASDate() As Date
    Get
      Return _OriginalORASDate
    End Get
    Set(ByVal Value As Date)
      ' Setting this date does not change RiskAssessmentLevel; the two fields are updated
      ' separately.
      If _OriginalORASDate <> Value Then
        ValueChanged("OriginalORASDate", _OriginalORASDate, Value)
        _OriginalORASDate = Value
        If Not _bSuppressDirty Then RaiseEvent OriginalORASDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Level of risk related to OriginalORASDate
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Level of risk related to OriginalORASDate", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RiskAssessmentLevel")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Level of risk related to OriginalORASDate")>
  Public Overridable Property RiskAssessmentLevel() As String
    Get
      Return _RiskAssessmentLevel
    End Get
    Set(ByVal Value As String)
      If _RiskAssessmentLevel <> Value Then
        ' The risk level is free text up to 50 characters; no list of allowed levels is checked
        ' here.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("RiskAssessmentLevel", _RiskAssessmentLevel, Value)
        _RiskAssessmentLevel = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent RiskAssessmentLevelChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' City name of the birthplace of the party
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City name of the birthplace of the party", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CityOfBirth")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("City name of the birthplace of the party")>
  Public Overridable Property CityOfBirth() As String
    Get
      Return _CityOfBirth
    End Get
    Set(ByVal Value As String)
      If _CityOfBirth <> Value Then
        ' Only length and trimming are applied; the city name is not checked against StateOfBirth.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("CityOfBirth", _CityOfBirth, Value)
        _CityOfBirth = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent CityOfBirthChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' State name of the birthplace of the party
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State name of the birthplace of the party", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateOfBirth")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("State name of the birthplace of the party")>
  Public Overridable Property StateOfBirth() As String
    Get
      Return _StateOfBirth
    End Get
    Set(ByVal Value As String)
      If _StateOfBirth <> Value Then
        ' Same 50-character rule as CityOfBirth; each birthplace field is validated and reported
        ' on its own.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("StateOfBirth", _StateOfBirth, Value)
        _StateOfBirth = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent StateOfBirthChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Party's Federal Tax ID
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Party's Federal Tax ID", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FederalTaxID")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party's Federal Tax ID")>
  Public Overridable Property FederalTaxID() As String
    Get
      Return _FederalTaxID
    End Get
    Set(ByVal Value As String)
      If _FederalTaxID <> Value Then
        ' The tax ID is stored as free text with no format check, so dashes and spaces inside the
        ' value are kept; only the outer white space is trimmed.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("FederalTaxID", _FederalTaxID, Value)
        _FederalTaxID = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent FederalTaxIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Validation hash key for validating new web user registration.
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Validation hash key for validating new web user registration.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WebValidation")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Validation hash key for validating new web user registration.")>
  Public Overridable Property WebValidation() As String
    Get
      Return _WebValidation
    End Get
    Set(ByVal Value As String)
      If _WebValidation <> Value Then
        ' This column allows 255 characters rather than 50; a 256-character value throws before
        ' anything changes.
        If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("WebValidation", _WebValidation, Value)
        ' The trimmed key is what is stored, so a key compared against a later value must be
        ' trimmed the same way to match.
        _WebValidation = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent WebValidationChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Expiration date for validating new web user registration.
  ''' </summary>
  ''' <value>datetime</value>
  ''' <returns>datetime</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Expiration date for validating new web user registration.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="WebValidationExpiration")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Expiration date for validating new web user registration.")>
  Public Overridable Property WebValidationExpiration() As Date
    Get
      Return _WebValidationExpiration
    End Get
    Set(ByVal Value As Date)
      ' Independent of WebValidation; changing the key does not reset or check this expiration
      ' date.
      If _WebValidationExpiration <> Value Then
        ValueChanged("WebValidationExpiration", _WebValidationExpiration, Value)
        _WebValidationExpiration = Value
        If Not _bSuppressDirty Then RaiseEvent WebValidationExpirationChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Party Ethnicity
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Party Ethnicity", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Ethnicity")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party Ethnicity")>
  Public Overridable Property Ethnicity() As String
    Get
      Return _Ethnicity
    End Get
    Set(ByVal Value As String)
      If _Ethnicity <> Value Then
        ' Same length, trim and event rules as the other 50-character text columns.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("Ethnicity", _Ethnicity, Value)
        _Ethnicity = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent EthnicityChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Status of the party
  ''' </summary>
  ''' <value>varchar</value>
  ''' <returns>varchar</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status of the party", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatusCode")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Status of the party")>
  Public Overridable Property StatusCode() As String
    Get
      Return _StatusCode
    End Get
    Set(ByVal Value As String)
      If _StatusCode <> Value Then
        ' Setting StatusCode does not update StatusDate; callers that want both recorded set each
        ' property.
        If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodInfo.GetCurrentMethod.Name)
        ValueChanged("StatusCode", _StatusCode, Value)
        _StatusCode = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent StatusCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Date Status was added or modified
  ''' </summary>
  ''' <value>datetime</value>
  ''' <returns>datetime</returns>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date Status was added or modified", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StatusDate")>
  <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Date Status was added or modified")>
  Public Overridable Property StatusDate() As Date
    Get
      Return _StatusDate
    End Get
    Set(ByVal Value As Date)
      ' Like the other Date setters, any difference down to the time of day counts as a change.
      If _StatusDate <> Value Then
        ValueChanged("StatusDate", _StatusDate, Value)
        _StatusDate = Value
        If Not _bSuppressDirty Then RaiseEvent StatusDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region


#Region " Table {tblParty} - Primary Key {PartyID} FK from {tblBreach.PartyID} >> {tblParty.PartyID} "


  ''' <summary>
  ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblBreach", "PartyID", "tblParty", "PartyID", CascadeSave:=True)>
  <System.ComponentModel.Category("ForeignKeyChildProperty"), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")>
  Public Overridable ReadOnly Property Breaches() As cBreaches
    Get
      ' sSQL is only assigned when a query is actually run.
      Dim sSQL As String
      ' Only the first read does work; while _FKT_Breaches holds an instance, later reads return
      ' it without querying, so rows written to tblBreach after that first read do not appear
      ' here.
      If _FKT_Breaches Is Nothing Then
        ' The cache field is assigned before the query runs. If Load throws, the field is reset,
        ' so a later read queries again.
        _FKT_Breaches = New cBreaches(_DB_, _GlobalClass)

        ' A party with ID 0 or less has no rows to fetch, so the new collection stays empty but is
        ' still cached, linked and initialised below; this getter will not query again while the
        ' field is non-Nothing.
        If Me.ID > 0 Then

          ' The column list and table name come from the collection itself, so the SELECT follows
          ' that class's mapping; WITH (NOLOCK) is a SQL Server hint that reads without shared
          ' locks and can return uncommitted rows.
          sSQL = "SELECT " & _FKT_Breaches.GetCSVListofDBFields & " FROM " & _FKT_Breaches.GetTableName & " WITH (NOLOCK) " & _
           "WHERE PartyID = @PartyID"
          ' The command comes from _DB, while the collection was built with _DB_; the query and
          ' the collection are set up through these two fields separately.
          Dim cmdSelect As Common.DbCommand = _DB.GetCommand(sSQL)
          ' The party ID is bound as a parameter rather than joined into the SQL text, and its
          ' name must match @PartyID in the WHERE clause.
          cmdSelect.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))
          Try
            ' Load fills the collection from the command's result; if it fails, the handler below
            ' runs before the exception leaves the getter.
            _FKT_Breaches.Load(cmdSelect)
          Catch
            _FKT_Breaches = Nothing
            ' Throw with no operand rethrows the original exception with its stack trace intact.
            Throw
          Finally
            ' Dispose is reached whether or not Load throws.
            cmdSelect.Dispose()
          End Try
        End If

        '** Set the Parent Item passing this Item and this Class as references
        _FKT_Breaches.ParentItem = Me
        ' ParentParty gives each breach a typed link back to this party, in addition to the
        ' general ParentItem set above.
        _FKT_Breaches.ParentParty = Me

        '** Raise Event to FENRIZABaseClassItem inheritance to setup Events for the Child Class Handling
        InitChildClass(_FKT_Breaches)
      End If
      ' Callers receive the cached instance itself, so changes they make to it are seen by every
      ' later read of Breaches.
      Return _FKT_Breaches
    End Get
  End Property


  ''' <summary>
  ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseDocumentService", "PartyID", "tblParty", "PartyID", CascadeSave:=True)>
  <System.ComponentModel.Category("ForeignKeyChildProperty"), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")>
  Public Overridable ReadOnly Property CaseDocumentServices() As cCaseDocumentServices
    Get
      Dim sSQL As String
      ' The collection is created before Load runs, so while Load is in progress the field is
      ' already non-Nothing.
      If _FKT_CaseDocumentServices Is Nothing Then
        _FKT_CaseDocumentServices = New cCaseDocumentServices(_DB_, _GlobalClass)

        ' For an unsaved party the empty collection is cached and returned, and later reads keep
        ' returning it.
        If Me.ID > 0 Then

          ' Same query shape as Breaches: the field list and table name come from
          ' cCaseDocumentServices, filtered on PartyID.
          sSQL = "SELECT " & _FKT_CaseDocumentServices.GetCSVListofDBFields & " FROM " & _FKT_CaseDocumentServices.GetTableName & " WITH (NOLOCK) " & _
           "WHERE PartyID = @PartyID"
          Dim cmdSelect As Common.DbCommand = _DB.GetCommand(sSQL)
          cmdSelect.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))
          Try
            ' Any exception from Load leaves through the Catch below after the field is cleared.
            _FKT_CaseDocumentServices.Load(cmdSelect)
          Catch
            ' Resetting to Nothing makes the next read retry instead of returning a partly loaded
            ' collection.
            _FKT_CaseDocumentServices = Nothing
            Throw
          Finally
            cmdSelect.Dispose()
          End Try
        End If

        '** Set the Parent Item passing this Item and this Class as references
        _FKT_CaseDocumentServices.ParentItem = Me
        ' ParentParty is assigned whether or not a query ran, so an empty collection for an
        ' unsaved party is linked too.
        _FKT_CaseDocumentServices.ParentParty = Me

        '** Raise Event to FENRIZABaseClassItem inheritance to setup Events for the Child Class Handling
        InitChildClass(_FKT_CaseDocumentServices)
      End If
      ' The same instance is returned on every later read until the field is cleared.
      Return _FKT_CaseDocumentServices
    End Get
  End Property


  ''' <summary>
  ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of DisplayPayeePartyID 
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseFee", "DisplayPayeePartyID", "tblParty", "PartyID", CascadeSave:=True)>
  <System.ComponentModel.Category("ForeignKeyChildProperty"), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of DisplayPayeePartyID ")>
  Public Overridable ReadOnly Property CaseFeesByDisplayPayeePartyID() As cCaseFees
    Get
      Dim sSQL As String
      ' Separate cache field from any other fee collection, so fees keyed by other columns are
      ' loaded and held independently.
      If _FKT_CaseFeesByDisplayPayeePartyID Is Nothing Then
        ' The field is set before Load. If Load throws, it is reset, so a later read queries
        ' again.
        _FKT_CaseFeesByDisplayPayeePartyID = New cCaseFees(_DB_, _GlobalClass)

        If Me.ID > 0 Then

          ' Unlike the other two getters, this one filters tblCaseFee on DisplayPayeePartyID, so
          ' it returns fees where this party is the display payee, not rows linked through a
          ' PartyID column.
          sSQL = "SELECT " & _FKT_CaseFeesByDisplayPayeePartyID.GetCSVListofDBFields & " FROM " & _FKT_CaseFeesByDisplayPayeePartyID.GetTableName & " WITH (NOLOCK) " & _
           "WHERE DisplayPayeePartyID = @DisplayPayeePartyID"
          Dim cmdSelect As Common.DbCommand = _DB.GetCommand(sSQL)
          ' The @DisplayPayeePartyID parameter is filled with this party's PartyID, matching the
          ' foreign key declared in the ForeignKeyTable attribute.
          cmdSelect.Parameters.Add(_DB.Param("@DisplayPayeePartyID", Me.PartyID))
          Try
            _FKT_CaseFeesByDisplayPayeePartyID.Load(cmdSelect)
          Catch
            ' Cleared on failure so that a later read runs the query again rather than returning
            ' an empty or partial list.
            _FKT_CaseFeesByDisplayPayeePartyID = Nothing
            Throw
          Finally
            cmdSelect.Dispose()
          End Try
        End If

        '** Set the Parent Item passing this Item and this Class as references
        _FKT_CaseFeesByDisplayPayeePartyID.ParentItem = Me
        ' The back-link goes to ParentPartyFromDisplayPayeePartyID, matching the column the query
        ' filtered on, rather than ParentParty.
        _FKT_CaseFeesByDisplayPayeePartyID.ParentPartyFromDisplayPayeePartyID = Me

        '** Raise Event to FENRIZABaseClassItem inheritance to setup Events for the Child Class Handling
        InitChildClass(_FKT_CaseFeesByDisplayPayeePartyID)
      End If
      ' Returned as the cached instance; once loaded, later reads skip the query and the parent
      ' linking.
      Return _FKT_CaseFeesByDisplayPayeePartyID
    End Get
  End Property


#End Region


End Class
