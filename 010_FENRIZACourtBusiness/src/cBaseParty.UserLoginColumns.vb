' Maps one party row's columns to typed properties: identifier numbers, contact details, login and
' password data, a few flags, links to other records and audit stamps. Every setter follows one
' sequence and acts only when the new value differs from the stored field. String setters first
' check the length, then pass the old and new value to ValueChanged while the field still holds
' the old value, then store the value (trimmed for strings). Last, they raise the property's own
' Changed event unless _bSuppressDirty is set. The DBColumn attribute on each property records the
' column name, database type, width and default, and the Description and Category attributes show
' the same text in property grids.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseParty
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' The MaxLength of 50 in this attribute is repeated as a literal in the setter's length check,
    ''' so changing the column width means editing both places; the same pairing holds for every
    ''' length-checked string property below.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Attorney's Bar Number - Should only be used for PartyType 'ATT'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BarNumber")> _
    <System.ComponentModel.Description("Attorney's Bar Number - Should only be used for PartyType 'ATT'")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property BarNumber() As String
        Get
            Return _BarNumber
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats Nothing and "" as equal strings, so assigning "" over an
            ' empty field, or Nothing over "", does nothing at all: no length check, no
            ' ValueChanged call and no event.
            If Not _BarNumber = Value Then
                ' The length is measured before trimming, so 48 characters plus three trailing
                ' spaces (51) throws even though 48 would be stored. Inside a setter,
                ' GetCurrentMethod.Name yields "set_BarNumber", and that is the name the exception
                ' receives. If Value is Nothing while the field is non-empty, this line raises a
                ' NullReferenceException instead.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged runs before the field is assigned and receives the untrimmed Value.
                ' With "A1" stored and "A1 " assigned, the two differ, so ValueChanged sees "A1 "
                ' and the event still fires, even though the stored result stays "A1".
                Me.ValueChanged("BarNumber", _BarNumber, Value)
                _BarNumber = Value.Trim
                ' _bSuppressDirty silences only this event; ValueChanged above runs whether or not
                ' the flag is set.
                If Not _bSuppressDirty Then RaiseEvent BarNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the only DBColumn in this class part with OBTS set to True; every other column here
    ''' passes False.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Agency's ORI Number - Should only be used by PartyType 'AGCY'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ORINumber")> _
    <System.ComponentModel.Description("Agency's ORI Number - Should only be used by PartyType 'AGCY'")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ORINumber() As String
        Get
            Return _ORINumber
        End Get
        Set(ByVal Value As String)
            ' Same comparison rule as BarNumber: an equal value, or Nothing against "", leaves
            ' everything untouched.
            If Not _ORINumber = Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ORINumber", _ORINumber, Value)
                ' Example: "  ABC123 " is 9 characters, passes the 50 limit and is stored as
                ' "ABC123"; reading ORINumber back never shows the surrounding spaces.
                _ORINumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ORINumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description limits this column to one party type, but nothing in this setter looks at
    ''' the party type, so any party instance accepts a badge number.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Officer's badge number - Should only be used for PartyType 'OFF'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BadgeNumber")> _
    <System.ComponentModel.Description("Officer's badge number - Should only be used for PartyType 'OFF'")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property BadgeNumber() As String
        Get
            Return _BadgeNumber
        End Get
        Set(ByVal Value As String)
            If Not _BadgeNumber = Value Then
                ' The check and the exception match BarNumber's, with the same 50-character limit
                ' counted before trimming.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("BadgeNumber", _BadgeNumber, Value)
                _BadgeNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent BadgeNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' MaxLength is -1 here, and the setter has no length check, so a comment of any length is
    ''' passed on and stored.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Miscellaneous comments regarding a party.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments")> _
    <System.ComponentModel.Description("Miscellaneous comments regarding a party.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal Value As String)
            ' Because no Length call comes first, a Nothing value that differs from a non-empty
            ' stored comment fails at Value.Trim below with a NullReferenceException.
            If Not _Comments = Value Then
                Me.ValueChanged("Comments", _Comments, Value)
                ' Only leading and trailing white space is removed; line breaks inside the comment
                ' are kept.
                _Comments = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CommentsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The 255 limit here is the only rule applied to the address; the setter does no format check.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Primary Email Address of this party, if known.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EMailAddress")> _
    <System.ComponentModel.Description("Primary Email Address of this party, if known.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property EMailAddress() As String
        Get
            Return _EMailAddress
        End Get
        Set(ByVal Value As String)
            If Not _EMailAddress = Value Then
                ' A 255-character address passes, and so does a 256-character one whose last
                ' character is a space? No: the length is counted before trimming, so 256
                ' characters throws.
                If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("EMailAddress", _EMailAddress, Value)
                _EMailAddress = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent EMailAddressChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same length-checked, trimmed string pattern, with a 50-character limit.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="For Organizations, Businesses, etc, Primary Contact Name for the entity.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ContactName")> _
    <System.ComponentModel.Description("For Organizations, Businesses, etc, Primary Contact Name for the entity.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ContactName() As String
        Get
            Return _ContactName
        End Get
        Set(ByVal Value As String)
            If Not _ContactName = Value Then
                ' The limit is 50 before trimming, so a padded 52-character name is refused even
                ' if its trimmed form is 45.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ContactName", _ContactName, Value)
                _ContactName = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ContactNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The default in the attribute is 0; the setter does not check that the ID refers to an
    ''' existing party or differs from this party's own ID.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Self Link to set default Parent Party ID", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultParentPartyID")> _
    <System.ComponentModel.Description("Self Link to set default Parent Party ID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DefaultParentPartyID() As Integer
        Get
            Return _DefaultParentPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Plain integer comparison: assigning the current number (for example 0 over 0) does
            ' nothing, and any other Integer, negative included, is stored as given.
            If Not _DefaultParentPartyID = Value Then
                Me.ValueChanged("DefaultParentPartyID", _DefaultParentPartyID, Value)
                _DefaultParentPartyID = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultParentPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter stores any Integer; it does not move or merge anything itself, it only records
    ''' the number and reports the change.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="If a Party was merged into another, this shows the destination party ID it was moved it.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MergedToPartyID")> _
    <System.ComponentModel.Description("If a Party was merged into another, this shows the destination party ID it was moved it.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property MergedToPartyID() As Integer
        Get
            Return _MergedToPartyID
        End Get
        Set(ByVal Value As Integer)
            If Not _MergedToPartyID = Value Then
                ' Old and new IDs go to ValueChanged as they are, with no trimming step, so what
                ' ValueChanged sees is exactly what is stored.
                Me.ValueChanged("MergedToPartyID", _MergedToPartyID, Value)
                _MergedToPartyID = Value
                If Not _bSuppressDirty Then RaiseEvent MergedToPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' No uniqueness check on the login name happens here; two party instances can hold the same
    ''' value.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Indicates this party has a login into the system, this is the login name they enter.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UserLogin")> _
    <System.ComponentModel.Description("Indicates this party has a login into the system, this is the login name they enter.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserLogin() As String
        Get
            Return _UserLogin
        End Get
        Set(ByVal Value As String)
            If Not _UserLogin = Value Then
                ' The limit of 50 counts any surrounding spaces, and those spaces are then dropped
                ' on the next line.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("UserLogin", _UserLogin, Value)
                _UserLogin = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent UserLoginChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column whose declared default is "((0))"; the setter only reacts to a real flip
    ''' between True and False.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if user login  is active or not.  (Ie, locks a user from being able to log in)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UserActive")> _
    <System.ComponentModel.Description("Indicates if user login  is active or not.  (Ie, locks a user from being able to log in)")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserActive() As Boolean
        Get
            Return _UserActive
        End Get
        Set(ByVal Value As Boolean)
            ' Setting True over True, or False over False, neither calls ValueChanged nor raises
            ' UserActiveChanged.
            If Not _UserActive = Value Then
                Me.ValueChanged("UserActive", _UserActive, Value)
                _UserActive = Value
                If Not _bSuppressDirty Then RaiseEvent UserActiveChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is accepted; nothing here checks the role against the table named in the
    ''' description.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="RoleID from tblRole to indicate which role the user belongs to.  Link to tblRole", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="UserRoleID")> _
    <System.ComponentModel.Description("RoleID from tblRole to indicate which role the user belongs to.  Link to tblRole")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserRoleID() As Integer
        Get
            Return _UserRoleID
        End Get
        Set(ByVal Value As Integer)
            If Not _UserRoleID = Value Then
                Me.ValueChanged("UserRoleID", _UserRoleID, Value)
                _UserRoleID = Value
                If Not _bSuppressDirty Then RaiseEvent UserRoleIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter stores exactly the text it is given, minus surrounding white space. It does not
    ''' hash anything, and it does not touch UserGUID, so keeping the two fields consistent as the
    ''' description requires is up to the caller.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="User’s password for logging in to the application.  May be one way hash Encrypted, if it is the UserGUID field will also be populated.  If you wish to use a plaintext  password place a 0 into the UserGUID field.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UserPassword")> _
    <System.ComponentModel.Description("User’s password for logging in to the application.  May be one way hash Encrypted, if it is the UserGUID field will also be populated.  If you wish to use a plaintext  password place a 0 into the UserGUID field.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserPassword() As String
        Get
            Return _UserPassword
        End Get
        Set(ByVal Value As String)
            If Not _UserPassword = Value Then
                ' The 50-character limit applies to whatever text is assigned, whether plain or
                ' already hashed, and counts it before trimming.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives both the previous and the new password text, exactly as
                ' with any other string column.
                Me.ValueChanged("UserPassword", _UserPassword, Value)
                ' Trimming changes the stored value: " pw " is stored as "pw", so a password with
                ' leading or trailing spaces is not kept as typed.
                _UserPassword = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent UserPasswordChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the number it is given; it does not increment it. Negative values are
    ''' accepted like any other Integer.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Number of times this party has logged in to the system.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="UserLoginCount")> _
    <System.ComponentModel.Description("Number of times this party has logged in to the system.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserLoginCount() As Integer
        Get
            Return _UserLoginCount
        End Get
        Set(ByVal Value As Integer)
            If Not _UserLoginCount = Value Then
                Me.ValueChanged("UserLoginCount", _UserLoginCount, Value)
                _UserLoginCount = Value
                If Not _bSuppressDirty Then RaiseEvent UserLoginCountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Typed as Integer despite the GUID in its name; 0 is the declared default, which the
    ''' description treats as the plaintext case for UserPassword.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Salt used for hash salting (encrypting) user’s password.  If 0 then assumes password is plaintext.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="UserGUID")> _
    <System.ComponentModel.Description("Salt used for hash salting (encrypting) user’s password.  If 0 then assumes password is plaintext.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserGUID() As Integer
        Get
            Return _UserGUID
        End Get
        Set(ByVal Value As Integer)
            ' Changing this value does not touch UserPassword; each setter reports and raises only
            ' its own change.
            If Not _UserGUID = Value Then
                Me.ValueChanged("UserGUID", _UserGUID, Value)
                _UserGUID = Value
                If Not _bSuppressDirty Then RaiseEvent UserGUIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This DateTime column declares an empty DefaultValue, unlike CreateDate and ModifyDate, which
    ''' declare a default expression.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date / Time the user last logged in.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="UserLastLogin")> _
    <System.ComponentModel.Description("Date / Time the user last logged in.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserLastLogin() As DateTime
        Get
            Return _UserLastLogin
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks only, so a value with the same ticks but a
            ' different DateTimeKind counts as unchanged and is not stored.
            If Not _UserLastLogin = Value Then
                Me.ValueChanged("UserLastLogin", _UserLastLogin, Value)
                _UserLastLogin = Value
                If Not _bSuppressDirty Then RaiseEvent UserLastLoginChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A wider text column than most here: the setter limit and the attribute both use 500.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Default location to which this user checks out an item.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UserDefaultCheckoutLocation")> _
    <System.ComponentModel.Description("Default location to which this user checks out an item.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserDefaultCheckoutLocation() As String
        Get
            Return _UserDefaultCheckoutLocation
        End Get
        Set(ByVal Value As String)
            If Not _UserDefaultCheckoutLocation = Value Then
                ' Example: a 499-character path followed by two spaces (501) throws, though
                ' trimming would have left 499.
                If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("UserDefaultCheckoutLocation", _UserDefaultCheckoutLocation, Value)
                _UserDefaultCheckoutLocation = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent UserDefaultCheckoutLocationChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as UserLogin, with a 50-character limit and surrounding spaces removed before
    ''' storage.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Code for the user to be auto logged in on the web when accessing the CaseDetail Page.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UserAutoLoginCode")> _
    <System.ComponentModel.Description("Code for the user to be auto logged in on the web when accessing the CaseDetail Page.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property UserAutoLoginCode() As String
        Get
            Return _UserAutoLoginCode
        End Get
        Set(ByVal Value As String)
            If Not _UserAutoLoginCode = Value Then
                ' The limit is counted before trimming, as in the other string setters.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("UserAutoLoginCode", _UserAutoLoginCode, Value)
                _UserAutoLoginCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent UserAutoLoginCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored without any range check; any DateTime the caller supplies, including
    ''' DateTime.MinValue, is accepted.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date defendant called in about citation and requested PIA form.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PIACallDate")> _
    <System.ComponentModel.Description("Date defendant called in about citation and requested PIA form.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PIACallDate() As DateTime
        Get
            Return _PIACallDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _PIACallDate = Value Then
                Me.ValueChanged("PIACallDate", _PIACallDate, Value)
                _PIACallDate = Value
                If Not _bSuppressDirty Then RaiseEvent PIACallDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Boolean like UserActive, but its DefaultValue in the attribute is empty rather than
    ''' "((0))".
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="True/False to show in Batch Scan Application", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowInBatchScan")> _
    <System.ComponentModel.Description("True/False to show in Batch Scan Application")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ShowInBatchScan() As Boolean
        Get
            Return _ShowInBatchScan
        End Get
        Set(ByVal Value As Boolean)
            If Not _ShowInBatchScan = Value Then
                Me.ValueChanged("ShowInBatchScan", _ShowInBatchScan, Value)
                _ShowInBatchScan = Value
                If Not _bSuppressDirty Then RaiseEvent ShowInBatchScanChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue is empty in this attribute, unlike the other ID columns here that declare
    ''' "((0))"; the setter stores any Integer.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="BranchID from tblCountyBranch that the user is associated with.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CountyBranchID")> _
    <System.ComponentModel.Description("BranchID from tblCountyBranch that the user is associated with.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CountyBranchID() As Integer
        Get
            Return _CountyBranchID
        End Get
        Set(ByVal Value As Integer)
            If Not _CountyBranchID = Value Then
                Me.ValueChanged("CountyBranchID", _CountyBranchID, Value)
                _CountyBranchID = Value
                If Not _bSuppressDirty Then RaiseEvent CountyBranchIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The active-account rule in the description is not checked here; the setter stores any
    ''' Integer, and many parties may share one value.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="EscrowAccountID from tblEscrowAccount.  If the party is allowed to use escrow payments when paying receipts, party must be linked to an active escrow account.  Multiple parties can be linked to the same escrow account (i.e. multiple attorneys within a law firm).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="EscrowAccountID")> _
    <System.ComponentModel.Description("EscrowAccountID from tblEscrowAccount.  If the party is allowed to use escrow payments when paying receipts, party must be linked to an active escrow account.  Multiple parties can be linked to the same escrow account (i.e. multiple attorneys within a law firm).")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property EscrowAccountID() As Integer
        Get
            Return _EscrowAccountID
        End Get
        Set(ByVal Value As Integer)
            If Not _EscrowAccountID = Value Then
                Me.ValueChanged("EscrowAccountID", _EscrowAccountID, Value)
                _EscrowAccountID = Value
                If Not _bSuppressDirty Then RaiseEvent EscrowAccountIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int16 column whose description lists 0 and 1; the setter stores any Int16 value unchanged
    ''' and does no range check.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int16, PrimaryKey:=False, Description:="Enumeration describing how this party will connect in InCourtProcessing 0 = OffLine: 1 = Online", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="ICPConnection")> _
    <System.ComponentModel.Description("Enumeration describing how this party will connect in InCourtProcessing 0 = OffLine: 1 = Online")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ICPConnection() As Int16
        Get
            Return _ICPConnection
        End Get
        Set(ByVal Value As Int16)
            ' Comparison and storage are on Int16, so callers passing an Integer need a value
            ' inside the Int16 range before assigning.
            If Not _ICPConnection = Value Then
                Me.ValueChanged("ICPConnection", _ICPConnection, Value)
                _ICPConnection = Value
                If Not _bSuppressDirty Then RaiseEvent ICPConnectionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag only; the setter does not look at EMailAddress when it is set to True.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this record should be used a default email option in InCourt Processing.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ICPEmail")> _
    <System.ComponentModel.Description("Flag to indicate whether or not this record should be used a default email option in InCourt Processing.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ICPEmail() As Boolean
        Get
            Return _ICPEmail
        End Get
        Set(ByVal Value As Boolean)
            If Not _ICPEmail = Value Then
                Me.ValueChanged("ICPEmail", _ICPEmail, Value)
                _ICPEmail = Value
                If Not _bSuppressDirty Then RaiseEvent ICPEmailChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same 50-character, trimmed string pattern; nothing here checks that the ID is unique across
    ''' parties.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Unique ID assigned to defendants by the jail.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InmateID")> _
    <System.ComponentModel.Description("Unique ID assigned to defendants by the jail.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property InmateID() As String
        Get
            Return _InmateID
        End Get
        Set(ByVal Value As String)
            If Not _InmateID = Value Then
                ' The length check counts surrounding spaces, so a padded ID can be refused even
                ' if its trimmed form would fit.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("InmateID", _InmateID, Value)
                _InmateID = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent InmateIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A public, overridable setter like the others; nothing in this property fills it in
    ''' automatically when a record is created.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Description("Party ID that created this record.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not _CreateByUserID = Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute declares a database default expression, but the property itself does not apply
    ''' it; an unassigned field keeps whatever value it already holds.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _CreateDate = Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; the setter does not stamp the current user or update ModifyDate alongside
    ''' it.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not _ModifyByUserID = Value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same DateTime tick comparison as UserLastLogin; assigning the same instant again raises no
    ''' event.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _ModifyDate = Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Obsolete attribute makes the compiler warn at each use of Name outside this declaration.
    ''' The DBColumn description is empty, while the component Description shows placeholder text.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=500, DefaultValue:="('')", NativeType:="varchar", OBTS:=False, ColumnName:="Name")> _
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            If Not _Name = Value Then
                ' Limit of 500, counted before trimming, the same as UserDefaultCheckoutLocation.
                If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Name", _Name, Value)
                ' Stored trimmed, after ValueChanged has already been given the untrimmed Value.
                _Name = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent NameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

End Class
